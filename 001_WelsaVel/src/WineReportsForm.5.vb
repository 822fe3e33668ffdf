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

        Try
            Cursor = Cursors.WaitCursor
            TemplateGenerating = False

            Dim OutputFolder As String = Path.Combine(My.Application.Info.DirectoryPath, "reports")
            ' CreateDirectory does nothing when the folder already exists, so repeat exports reuse
            ' it.
            Directory.CreateDirectory(OutputFolder)
            ' The name is stamped to the second, so two exports in the same second target one
            ' file. EPPlus then loads the existing workbook, and adding a second "Parcha Report"
            ' sheet throws, which the Catch reports.
            Dim FileName As String = String.Format("ParchaReport_{0:yyyyMMdd_HHmmss}.xlsx", Now)
            Dim newFile As New FileInfo(Path.Combine(OutputFolder, FileName))

            Using fails As New ExcelPackage(newFile)

                Dim ws1 As ExcelWorksheet = fails.Workbook.Worksheets.Add("Parcha Report")

                Dim RowStart As Integer = 1
                ' Rows 1 to 6 are the company banner, each merged across columns 1 to 9 only,
                ' while the table below runs to column 38. Row 6 is an empty spacer.
                ExcelNewFormating.FormatHeaderRow(ws1, RowStart, 1, 9, CompanyModule.compname, Color.Navy, Color.White, True, 10.0F)
                RowStart += 1
                ExcelNewFormating.FormatHeaderRow(ws1, RowStart, 1, 9, CompanyModule.companyadd, Color.Navy, Color.White, False, 10.0F)
                RowStart += 1
                ExcelNewFormating.FormatHeaderRow(ws1, RowStart, 1, 9, $"{CompanyModule.companyAdd1} {CompanyModule.companyAdd2}", Color.Navy, Color.White, False, 10.0F)
                RowStart += 1
                ExcelNewFormating.FormatHeaderRow(ws1, RowStart, 1, 9, $"{CompanyModule.compshort}", Color.DarkGreen, Color.White, True, 10.0F)
                RowStart += 1
                ExcelNewFormating.FormatHeaderRow(ws1, RowStart, 1, 9, "Parcha Report", Color.Navy, Color.White, False, 10.0F)
                RowStart += 1
                ExcelNewFormating.FormatHeaderRow(ws1, RowStart, 1, 9, "", Color.Navy, Color.White, False, 10.0F)

                RowStart += 1
                Dim Colstart As Integer = 1
                ' Row 7 is the group band. Each group spans five columns in the order Q, P, N, M,
                ' CAN, matching both the row 8 labels and the order the row cells are written. If
                ' a span moves here, the sub-headers and data shift out from under it.
                ExcelNewFormating.FormatHeaderRow(ws1, RowStart, 1, 2, "", Color.White, Color.Navy, False, 10.0F)
                ExcelNewFormating.FormatHeaderRow(ws1, RowStart, 3, 7, "OPENING", Color.White, Color.FromArgb(77, 48, 27), False, 10.0F)
                ExcelNewFormating.FormatHeaderRow(ws1, RowStart, 8, 12, "RECEIVE", Color.White, Color.Navy, False, 10.0F)
                ExcelNewFormating.FormatHeaderRow(ws1, RowStart, 13, 17, "TOTAL", Color.White, Color.FromArgb(77, 48, 27), False, 10.0F)
                ExcelNewFormating.FormatHeaderRow(ws1, RowStart, 18, 22, "CLOSING", Color.White, Color.Navy, False, 10.0F)
                ExcelNewFormating.FormatHeaderRow(ws1, RowStart, 23, 27, "SALE", Color.White, Color.FromArgb(77, 48, 27), False, 10.0F)
                ExcelNewFormating.FormatHeaderRow(ws1, RowStart, 28, 32, "RATE", Color.White, Color.Navy, False, 10.0F)
                ExcelNewFormating.FormatHeaderRow(ws1, RowStart, 33, 37, "AMOUNT", Color.White, Color.FromArgb(77, 48, 27), False, 10.0F)
                ExcelNewFormating.FormatHeaderRow(ws1, RowStart, 38, 38, "TOTAL", Color.White, Color.Navy, False, 10.0F)

                ' Row 8 holds the per-size labels. Each Using block styles the five cells just
                ' written, so the range bounds must track Colstart.
                RowStart += 1
                Colstart = 1
                ws1.Cells(RowStart, Colstart).Value = "SNo."
                Colstart += 1

                ws1.Cells(RowStart, Colstart).Value = "Product"
                Colstart += 1
                ' Disposing the range object does not remove the styles already applied to the
                ' cells.
                Using headerRange As ExcelRange = ws1.Cells(RowStart, 1, RowStart, 2)
                    headerRange.Style.Font.Bold = True
                    headerRange.Style.Fill.PatternType = ExcelFillStyle.Solid
                    headerRange.Style.Fill.BackgroundColor.SetColor(Color.FromArgb(22, 60, 134))
                    headerRange.Style.Font.Color.SetColor(Color.White)
                    headerRange.Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                End Using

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
                Using headerRange As ExcelRange = ws1.Cells(RowStart, 3, RowStart, 7)
                    headerRange.Style.Font.Bold = True
                    headerRange.Style.Fill.PatternType = ExcelFillStyle.Solid
                    headerRange.Style.Fill.BackgroundColor.SetColor(Color.FromArgb(101, 67, 33))
                    headerRange.Style.Font.Color.SetColor(Color.White)
                    headerRange.Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                End Using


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
                i = 0
                For Each Row As DataGridViewRow In DGV.Rows
                    If i = 0 Then

                    Else
                        RowStart += 1
                        Colstart = 1

                        ws1.Cells(RowStart, Colstart).Value = Row.Cells("sno").Value
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = Row.Cells("Lname").Value
                        Colstart += 1
                        ' Unlike the other value cells, this one also blanks negative opening Q,
                        ' because it tests > 0 rather than = 0.
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("OPQ").Value) > 0, Val(Row.Cells("OPQ").Value), "")
                        Colstart += 1
                        ' Val reads the leading number of the cell's text, so text with no leading
                        ' number gives 0. Zero is written as an empty string rather than 0, so a
                        ' cell holds either a Double or "".
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("OPP").Value) = 0, "", Val(Row.Cells("OPP").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("OPN").Value) = 0, "", Val(Row.Cells("OPN").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("OPM").Value) = 0, "", Val(Row.Cells("OPM").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("OPC").Value) = 0, "", Val(Row.Cells("OPC").Value))
                        Colstart += 1

                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("RPQ").Value) = 0, "", Val(Row.Cells("RPQ").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("RPP").Value) = 0, "", Val(Row.Cells("RPP").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("RPN").Value) = 0, "", Val(Row.Cells("RPN").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("RPM").Value) = 0, "", Val(Row.Cells("RPM").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("RPC").Value) = 0, "", Val(Row.Cells("RPC").Value))
                        Colstart += 1

                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("TPQ").Value) = 0, "", Val(Row.Cells("TPQ").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("TPP").Value) = 0, "", Val(Row.Cells("TPP").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("TPN").Value) = 0, "", Val(Row.Cells("TPN").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("TPM").Value) = 0, "", Val(Row.Cells("TPM").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("TPC").Value) = 0, "", Val(Row.Cells("TPC").Value))
                        Colstart += 1

                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("CPQ").Value) = 0, "", Val(Row.Cells("CPQ").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("CPP").Value) = 0, "", Val(Row.Cells("CPP").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("CPN").Value) = 0, "", Val(Row.Cells("CPN").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("CPM").Value) = 0, "", Val(Row.Cells("CPM").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("CPC").Value) = 0, "", Val(Row.Cells("CPC").Value))
                        Colstart += 1

                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("SPQ").Value) = 0, "", Val(Row.Cells("SPQ").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("SPP").Value) = 0, "", Val(Row.Cells("SPP").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("SPN").Value) = 0, "", Val(Row.Cells("SPN").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("SPM").Value) = 0, "", Val(Row.Cells("SPM").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("SPC").Value) = 0, "", Val(Row.Cells("SPC").Value))
                        Colstart += 1

                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("RTPQ").Value) = 0, "", Val(Row.Cells("RTPQ").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("RTPP").Value) = 0, "", Val(Row.Cells("RTPP").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("RTPN").Value) = 0, "", Val(Row.Cells("RTPN").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("RTPM").Value) = 0, "", Val(Row.Cells("RTPM").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("RTPC").Value) = 0, "", Val(Row.Cells("RTPC").Value))
                        Colstart += 1


                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("APQ").Value) = 0, "", Val(Row.Cells("APQ").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("APP").Value) = 0, "", Val(Row.Cells("APP").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("APN").Value) = 0, "", Val(Row.Cells("APN").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("APM").Value) = 0, "", Val(Row.Cells("APM").Value))
                        Colstart += 1
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("APC").Value) = 0, "", Val(Row.Cells("APC").Value))
                        Colstart += 1

                        ' AMOUNT goes into column 38, under the "Total" heading, not inside the
                        ' five AMOUNT size columns.
                        ws1.Cells(RowStart, Colstart).Value = IIf(Val(Row.Cells("AMOUNT").Value) = 0, "", Val(Row.Cells("AMOUNT").Value))

                        Colstart += 1

                    End If
                    i = 2
                Next


                ' Dimension spans every written cell, including the banner and header rows, so it
                ' is never empty here and all 38 columns are fitted.
                ws1.Cells(ws1.Dimension.Address).AutoFitColumns()

                ' Saved before opening so the external program reads the complete file.
                fails.Save()

                FileNamesModule.TryOpenFile(newFile.FullName)
            End Using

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
