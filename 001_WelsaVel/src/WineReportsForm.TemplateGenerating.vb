' Exports the report grid DGV to a new Excel workbook with EPPlus and opens the result. One method
' builds the sheet top to bottom: a six-row company banner, a band of group captions, a row of
' per-size captions, then one sheet row for each grid row after the first. Two cursors, RowStart
' and Colstart, are advanced after every write, so the column a value lands in depends only on the
' order of the writes. The header blocks and the per-row writes must therefore stay in the same
' group order. When saving succeeds, the file's path is kept in ExcelFilename before the file is
' handed to FileNamesModule.TryOpenFile.
Imports System.DirectoryServices.ActiveDirectory
Imports System.IO
Imports System.Linq.Expressions
Imports System.Security.Policy
Imports System.Windows.Forms.DataVisualization.Charting

Imports System.Windows.Forms.ComponentModel.Com2Interop
Imports Ionic.Zip
Imports OfficeOpenXml
Imports OfficeOpenXml.Drawing.Chart
Imports OfficeOpenXml.Style
Imports System.Math
Imports WavesWhatsApp

Partial Public Class WineReportsForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the DGV grid to a new timestamped workbook under a "reports" folder beside the
    ''' executable, then opens it. Returns True only when everything up to opening the file
    ''' completes. Any exception is shown to the user and gives False.
    ''' </summary>
    Private Function TemplateGenerating(ByVal myProgress As IProgress(Of Integer), ByVal myProgressMaxCount As IProgress(Of Integer), ByVal MyProgressName As IProgress(Of String)) As Boolean

        ' The Try covers every step, including folder creation, saving and opening, so any failure
        ' ends in the Catch with a False result.
        Try
            ' The wait cursor is set inside the Try so that the Finally always pairs it with a
            ' reset.
            Cursor = Cursors.WaitCursor
            ' Assigning to the function name sets the value returned when the function ends. It
            ' stays False until the last statement of the Try.
            TemplateGenerating = False

            ' The folder comes from the executable's own directory, so the current working
            ' directory does not change where reports go.
            Dim OutputFolder As String = Path.Combine(My.Application.Info.DirectoryPath, "reports")
            ' CreateDirectory does nothing when the folder already exists, so repeat exports reuse
            ' it.
            Directory.CreateDirectory(OutputFolder)
            ' The name is stamped to the second, so two exports in the same second target one
            ' file. EPPlus then loads the existing workbook, and adding a second "Parcha Report"
            ' sheet throws, which the Catch reports.
            Dim FileName As String = String.Format("ParchaReport_{0:yyyyMMdd_HHmmss}.xlsx", Now)
            ' FileInfo only describes the path. The workbook is not written to disk until Save is
            ' called.
            Dim newFile As New FileInfo(Path.Combine(OutputFolder, FileName))

            ' The Using disposes the package even when an exception leaves the block, which
            ' releases its hold on the file. This happens after TryOpenFile has been called.
            Using fails As New ExcelPackage(newFile)

                Dim ws1 As ExcelWorksheet = fails.Workbook.Worksheets.Add("Parcha Report")

                ' RowStart goes up once after each banner row. It is 6 at the empty spacer row, 7
                ' at the group band and 8 at the size captions, so data rows begin at 9.
                Dim RowStart As Integer = 1
                ' Rows 1 to 6 are the company banner, each merged across columns 1 to 9 only,
                ' while the table below runs to column 38. Row 6 is an empty spacer.
                ExcelNewFormating.FormatHeaderRow(ws1, RowStart, 1, 9, CompanyModule.compname, Color.Navy, Color.White, True, 10.0F)
                RowStart += 1
                ' Rows 2 and 3 pass False where rows 1 and 4 pass True, so only the name and
                ' short-name rows differ in that argument.
                ExcelNewFormating.FormatHeaderRow(ws1, RowStart, 1, 9, CompanyModule.companyadd, Color.Navy, Color.White, False, 10.0F)
                RowStart += 1
                ' If both address parts are empty, the interpolated text is a single space rather
                ' than an empty string.
                ExcelNewFormating.FormatHeaderRow(ws1, RowStart, 1, 9, $"{CompanyModule.companyAdd1} {CompanyModule.companyAdd2}", Color.Navy, Color.White, False, 10.0F)
                RowStart += 1
                ' This is the only banner row given DarkGreen instead of Navy.
                ExcelNewFormating.FormatHeaderRow(ws1, RowStart, 1, 9, $"{CompanyModule.compshort}", Color.DarkGreen, Color.White, True, 10.0F)
                RowStart += 1
                ExcelNewFormating.FormatHeaderRow(ws1, RowStart, 1, 9, "Parcha Report", Color.Navy, Color.White, False, 10.0F)
                RowStart += 1
                ExcelNewFormating.FormatHeaderRow(ws1, RowStart, 1, 9, "", Color.Navy, Color.White, False, 10.0F)

                RowStart += 1
                ' The group band below uses literal column numbers rather than Colstart, and
                ' Colstart is reset before the caption row, so this value is never read.
                Dim Colstart As Integer = 1
                ' Row 7 is the group band. Each group spans five columns in the order Q, P, N, M,
                ' CAN, matching both the row 8 labels and the order the row cells are written. If
                ' a span moves here, the sub-headers and data shift out from under it.
                ExcelNewFormating.FormatHeaderRow(ws1, RowStart, 1, 2, "", Color.White, Color.Navy, False, 10.0F)
                ' The colour arguments alternate from group to group between the brown and Navy,
                ' so neighbouring five-column groups differ. The caption row below follows the
                ' same alternation.
                ExcelNewFormating.FormatHeaderRow(ws1, RowStart, 3, 7, "OPENING", Color.White, Color.FromArgb(77, 48, 27), False, 10.0F)
                ExcelNewFormating.FormatHeaderRow(ws1, RowStart, 8, 12, "RECEIVE", Color.White, Color.Navy, False, 10.0F)
                ExcelNewFormating.FormatHeaderRow(ws1, RowStart, 13, 17, "TOTAL", Color.White, Color.FromArgb(77, 48, 27), False, 10.0F)
                ExcelNewFormating.FormatHeaderRow(ws1, RowStart, 18, 22, "CLOSING", Color.White, Color.Navy, False, 10.0F)
                ExcelNewFormating.FormatHeaderRow(ws1, RowStart, 23, 27, "SALE", Color.White, Color.FromArgb(77, 48, 27), False, 10.0F)
                ExcelNewFormating.FormatHeaderRow(ws1, RowStart, 28, 32, "RATE", Color.White, Color.Navy, False, 10.0F)
                ExcelNewFormating.FormatHeaderRow(ws1, RowStart, 33, 37, "AMOUNT", Color.White, Color.FromArgb(77, 48, 27), False, 10.0F)
                ' The last group is one column wide, matching the single "Total" caption and the
                ' one amount value written per row.
                ExcelNewFormating.FormatHeaderRow(ws1, RowStart, 38, 38, "TOTAL", Color.White, Color.Navy, False, 10.0F)

                ' Row 8 holds the per-size labels. Each Using block styles the five cells just
                ' written, so the range bounds must track Colstart.
                RowStart += 1
                ' Colstart is reset so the caption row starts again at column 1 and can advance
                ' through all 38 columns.
                Colstart = 1
                ' Columns 1 and 2 line up with the sno and lname values copied into each data row.
                ws1.Cells(RowStart, Colstart).Value = "SNo."
                Colstart += 1

                ws1.Cells(RowStart, Colstart).Value = "Product"
                Colstart += 1
                ' Disposing the range object does not remove the styles already applied to the
                ' cells.
                Using headerRange As ExcelRange = ws1.Cells(RowStart, 1, RowStart, 2)
                    ' This range is fixed at columns 1 to 2 rather than derived from Colstart,
                    ' which is already 3 at this point.
                    headerRange.Style.Font.Bold = True
                    headerRange.Style.Fill.PatternType = ExcelFillStyle.Solid
                    ' The caption row alternates this blue with a brown in step with the band
                    ' above it, so each blue block sits under a Navy band and each brown block
                    ' under a brown one.
                    headerRange.Style.Fill.BackgroundColor.SetColor(Color.FromArgb(22, 60, 134))
                    headerRange.Style.Font.Color.SetColor(Color.White)
                    headerRange.Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                End Using

                ' The five sizes are written in the order Q, P, N, M, CAN. Every group of data
                ' cells reads its q, p, n, m and c columns in this same order.
                ws1.Cells(RowStart, Colstart).Value = "Q"
                Colstart += 1
                ws1.Cells(RowStart, Colstart).Value = "P"
                Colstart += 1
                ws1.Cells(RowStart, Colstart).Value = "N"
                Colstart += 1
                ws1.Cells(RowStart, Colstart).Value = "M"
                Colstart += 1
                ws1.Cells(RowStart, Colstart).Value = "CAN"
                Colstart += 1
                ' Colstart entered this block as 3 and now stands at 8, so the range 3 to 7 covers
                ' exactly the OPENING sizes.
                Using headerRange As ExcelRange = ws1.Cells(RowStart, 3, RowStart, 7)
                    headerRange.Style.Font.Bold = True
                    headerRange.Style.Fill.PatternType = ExcelFillStyle.Solid
                    headerRange.Style.Fill.BackgroundColor.SetColor(Color.FromArgb(101, 67, 33))
                    headerRange.Style.Font.Color.SetColor(Color.White)
                    headerRange.Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                End Using


                ' RECEIVE sizes, columns 8 to 12. Colstart enters as 8 and leaves as 13.
                ws1.Cells(RowStart, Colstart).Value = "Q"
                Colstart += 1
                ws1.Cells(RowStart, Colstart).Value = "P"
                Colstart += 1
                ws1.Cells(RowStart, Colstart).Value = "N"
                Colstart += 1
                ws1.Cells(RowStart, Colstart).Value = "M"
                Colstart += 1
                ws1.Cells(RowStart, Colstart).Value = "CAN"
                Colstart += 1
                Using headerRange As ExcelRange = ws1.Cells(RowStart, 8, RowStart, 12)
                    headerRange.Style.Font.Bold = True
                    headerRange.Style.Fill.PatternType = ExcelFillStyle.Solid
                    headerRange.Style.Fill.BackgroundColor.SetColor(Color.FromArgb(22, 60, 134))
                    headerRange.Style.Font.Color.SetColor(Color.White)
                    headerRange.Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                End Using


                ' TOTAL sizes, columns 13 to 17.
                ws1.Cells(RowStart, Colstart).Value = "Q"
                Colstart += 1
                ws1.Cells(RowStart, Colstart).Value = "P"
                Colstart += 1
                ws1.Cells(RowStart, Colstart).Value = "N"
                Colstart += 1
                ws1.Cells(RowStart, Colstart).Value = "M"
                Colstart += 1
                ws1.Cells(RowStart, Colstart).Value = "CAN"
                Colstart += 1
                Using headerRange As ExcelRange = ws1.Cells(RowStart, 13, RowStart, 17)
                    headerRange.Style.Font.Bold = True
                    headerRange.Style.Fill.PatternType = ExcelFillStyle.Solid
                    headerRange.Style.Fill.BackgroundColor.SetColor(Color.FromArgb(101, 67, 33))
                    headerRange.Style.Font.Color.SetColor(Color.White)
                    headerRange.Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                End Using


                ' CLOSING sizes, columns 18 to 22.
                ws1.Cells(RowStart, Colstart).Value = "Q"
                Colstart += 1
                ws1.Cells(RowStart, Colstart).Value = "P"
                Colstart += 1
                ws1.Cells(RowStart, Colstart).Value = "N"
                Colstart += 1
                ws1.Cells(RowStart, Colstart).Value = "M"
                Colstart += 1
                ws1.Cells(RowStart, Colstart).Value = "CAN"
                Colstart += 1
                Using headerRange As ExcelRange = ws1.Cells(RowStart, 18, RowStart, 22)
                    headerRange.Style.Font.Bold = True
                    headerRange.Style.Fill.PatternType = ExcelFillStyle.Solid
                    headerRange.Style.Fill.BackgroundColor.SetColor(Color.FromArgb(22, 60, 134))
                    headerRange.Style.Font.Color.SetColor(Color.White)
                    headerRange.Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                End Using


                ' SALE sizes, columns 23 to 27.
                ws1.Cells(RowStart, Colstart).Value = "Q"
                Colstart += 1
                ws1.Cells(RowStart, Colstart).Value = "P"
                Colstart += 1
                ws1.Cells(RowStart, Colstart).Value = "N"
                Colstart += 1
                ws1.Cells(RowStart, Colstart).Value = "M"
                Colstart += 1
                ws1.Cells(RowStart, Colstart).Value = "CAN"
                Colstart += 1
                Using headerRange As ExcelRange = ws1.Cells(RowStart, 23, RowStart, 27)
                    headerRange.Style.Font.Bold = True
                    headerRange.Style.Fill.PatternType = ExcelFillStyle.Solid
                    headerRange.Style.Fill.BackgroundColor.SetColor(Color.FromArgb(101, 67, 33))
                    headerRange.Style.Font.Color.SetColor(Color.White)
                    headerRange.Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                End Using


                ' RATE sizes, columns 28 to 32.
                ws1.Cells(RowStart, Colstart).Value = "Q"
                Colstart += 1
                ws1.Cells(RowStart, Colstart).Value = "P"
                Colstart += 1
                ws1.Cells(RowStart, Colstart).Value = "N"
                Colstart += 1
                ws1.Cells(RowStart, Colstart).Value = "M"
                Colstart += 1
                ws1.Cells(RowStart, Colstart).Value = "CAN"
                Colstart += 1
                Using headerRange As ExcelRange = ws1.Cells(RowStart, 28, RowStart, 32)
                    headerRange.Style.Font.Bold = True
                    headerRange.Style.Fill.PatternType = ExcelFillStyle.Solid
                    headerRange.Style.Fill.BackgroundColor.SetColor(Color.FromArgb(22, 60, 134))
                    headerRange.Style.Font.Color.SetColor(Color.White)
                    headerRange.Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                End Using


                ' AMOUNT sizes, columns 33 to 37. After these, Colstart is 38 for the single
                ' "Total" caption.
                ws1.Cells(RowStart, Colstart).Value = "Q"
                Colstart += 1
                ws1.Cells(RowStart, Colstart).Value = "P"
                Colstart += 1
                ws1.Cells(RowStart, Colstart).Value = "N"
                Colstart += 1
                ws1.Cells(RowStart, Colstart).Value = "M"
                Colstart += 1
                ws1.Cells(RowStart, Colstart).Value = "CAN"
                Colstart += 1
                Using headerRange As ExcelRange = ws1.Cells(RowStart, 33, RowStart, 37)
                    headerRange.Style.Font.Bold = True
                    headerRange.Style.Fill.PatternType = ExcelFillStyle.Solid
                    headerRange.Style.Fill.BackgroundColor.SetColor(Color.FromArgb(101, 67, 33))
                    headerRange.Style.Font.Color.SetColor(Color.White)
                    headerRange.Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                End Using

                ' Colstart is 38 here: 3 after SNo and Product, plus seven groups of five. That
                ' matches the single-column range below and the AMOUNT column written per row.
                ws1.Cells(RowStart, Colstart).Value = "Total"
                Using headerRange As ExcelRange = ws1.Cells(RowStart, 38, RowStart, 38)
                    headerRange.Style.Font.Bold = True
                    headerRange.Style.Fill.PatternType = ExcelFillStyle.Solid
                    headerRange.Style.Fill.BackgroundColor.SetColor(Color.FromArgb(22, 60, 134))
                    headerRange.Style.Font.Color.SetColor(Color.White)
                    headerRange.Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                End Using
                ' i acts as a first-pass flag in this loop. It is 0 only on the first pass and is
                ' set to 2 at the end of every pass.
                i = 0
                ' Each grid row except the first becomes one sheet row. For example, a grid of 11
                ' rows yields sheet rows 9 to 18.
                For Each Row As DataGridViewRow In DGV.Rows
                    ' The first grid row is skipped because the printing code for this form treats
                    ' row 0 as the size-captions row. This method writes its own captions in row
                    ' 8.
                    If i = 0 Then

                    Else
                        ' RowStart is advanced before writing, so the first data row lands on 9
                        ' and never overwrites the caption row.
                        RowStart += 1
                        ' Colstart is reset for each row, so every row starts at column 1 no
                        ' matter what the previous row wrote.
                        Colstart = 1

                        ' S.No. and product are copied as they are, without Val, so the sheet cell
                        ' takes whatever type the grid cell holds.
                        ws1.Cells(RowStart, Colstart).Value = Row.Cells("sno").Value
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = Row.Cells("lname").Value
                        Colstart += 1
                        ' Unlike the other value cells, this one also blanks negative opening Q,
                        ' because it tests > 0 rather than = 0.
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("opq").Value) > 0, Val(Row.Cells("opq").Value), "")
                        ' OPENING occupies columns 3 to 7. A grid without a column of a given name
                        ' makes the Cells lookup throw, and the Catch reports that.
                        Colstart += 1
                        ' Val reads the leading number of the cell's text, so text with no leading
                        ' number gives 0. Zero is written as an empty string rather than 0, so a
                        ' cell holds either a Double or "".
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("opp").Value) = 0, "", Val(Row.Cells("opp").Value))
                        ' IIf evaluates both branches, so Val runs twice on each cell. For
                        ' example, a cell holding "12.5" writes the Double 12.5, while an empty
                        ' cell gives Val 0 and writes "".
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("opn").Value) = 0, "", Val(Row.Cells("opn").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("opm").Value) = 0, "", Val(Row.Cells("opm").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("opc").Value) = 0, "", Val(Row.Cells("opc").Value))
                        Colstart += 1

                        ' RECEIVE values fill columns 8 to 12 from the Rp columns, under the
                        ' RECEIVE band.
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("Rpq").Value) = 0, "", Val(Row.Cells("Rpq").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("Rpp").Value) = 0, "", Val(Row.Cells("Rpp").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("Rpn").Value) = 0, "", Val(Row.Cells("Rpn").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("Rpm").Value) = 0, "", Val(Row.Cells("Rpm").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("Rpc").Value) = 0, "", Val(Row.Cells("Rpc").Value))
                        Colstart += 1

                        ' TOTAL values fill columns 13 to 17 from the Tp columns.
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("Tpq").Value) = 0, "", Val(Row.Cells("Tpq").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("Tpp").Value) = 0, "", Val(Row.Cells("Tpp").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("Tpn").Value) = 0, "", Val(Row.Cells("Tpn").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("Tpm").Value) = 0, "", Val(Row.Cells("Tpm").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("Tpc").Value) = 0, "", Val(Row.Cells("Tpc").Value))
                        Colstart += 1

                        ' CLOSING values fill columns 18 to 22 from the Cp columns.
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("Cpq").Value) = 0, "", Val(Row.Cells("Cpq").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("Cpp").Value) = 0, "", Val(Row.Cells("Cpp").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("Cpn").Value) = 0, "", Val(Row.Cells("Cpn").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("Cpm").Value) = 0, "", Val(Row.Cells("Cpm").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("Cpc").Value) = 0, "", Val(Row.Cells("Cpc").Value))
                        Colstart += 1

                        ' SALE values fill columns 23 to 27 from the Sp columns.
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("Spq").Value) = 0, "", Val(Row.Cells("Spq").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("Spp").Value) = 0, "", Val(Row.Cells("Spp").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("Spn").Value) = 0, "", Val(Row.Cells("Spn").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("Spm").Value) = 0, "", Val(Row.Cells("Spm").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("Spc").Value) = 0, "", Val(Row.Cells("Spc").Value))
                        Colstart += 1

                        ' RATE values fill columns 28 to 32 from the RTp columns.
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("RTpq").Value) = 0, "", Val(Row.Cells("RTpq").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("RTpp").Value) = 0, "", Val(Row.Cells("RTpp").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("RTpn").Value) = 0, "", Val(Row.Cells("RTpn").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("RTpm").Value) = 0, "", Val(Row.Cells("RTpm").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("RTpc").Value) = 0, "", Val(Row.Cells("RTpc").Value))
                        Colstart += 1


                        ' AMOUNT values fill columns 33 to 37 from the Ap columns. A reordering
                        ' here must match the captions in row 8.
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("Apq").Value) = 0, "", Val(Row.Cells("Apq").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("App").Value) = 0, "", Val(Row.Cells("App").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("Apn").Value) = 0, "", Val(Row.Cells("Apn").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("Apm").Value) = 0, "", Val(Row.Cells("Apm").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("Apc").Value) = 0, "", Val(Row.Cells("Apc").Value))
                        Colstart += 1

                        ' AMOUNT goes into column 38, under the "Total" heading, not inside the
                        ' five AMOUNT size columns.
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("amount").Value) = 0, "", Val(Row.Cells("amount").Value))

                        Colstart += 1

                    End If
                    ' Any value other than 0 lets the rows that follow be written. Setting it on
                    ' every pass keeps only the first grid row skipped.
                    i = 2
                Next


                ' Dimension spans every written cell, including the banner and header rows, so it
                ' is never empty here and all 38 columns are fitted.
                ws1.Cells(ws1.Dimension.Address).AutoFitColumns()

                ' Saved before opening so the external program reads the complete file.
                fails.Save()
                ' This is assigned only after Save returns, so a failed save leaves ExcelFilename
                ' with its previous value.
                ExcelFilename = newFile.FullName

                ' The workbook is already on disk when this runs. If the call lets an exception
                ' out, the Catch still returns False even though the file was saved.
                FileNamesModule.TryOpenFile(newFile.FullName)
            End Using

            ' This is reached only after the Using has disposed the package, so True means the
            ' file was saved, the package was closed and the open request was made.
            TemplateGenerating = True
        Catch ex As Exception
            ' Shows the full exception text, including the stack trace, and not just the message.
            MsgBox(ex.ToString)
            TemplateGenerating = False
        Finally
            ' Restores the cursor on both the success and failure paths.
            Cursor = Cursors.Default
        End Try
    End Function

End Class
