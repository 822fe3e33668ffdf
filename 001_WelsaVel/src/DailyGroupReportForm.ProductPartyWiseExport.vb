' Builds an Excel workbook from the form's report table repDt using EPPlus and saves it under a
' timestamped name in a reports folder beside the application, then opens it. The sheet has a
' company and title banner, a column header row, one sheet row per typed report row and a closing
' grand-totals row. When Setting.Itmcode is "A", an extra Code column is added after S.No., so
' colCount and the Col cursor shift right by one together throughout. It reads shared form state
' (repDt, repDateFrom, repDateTo, myReportFor, totqty, totSale, totRetu), which must be filled
' before the call, and it clears totSale and totRetu afterwards.
Imports System.Data.SqlClient
Imports OfficeOpenXml
Partial Public Class DailyGroupReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Walks repDt once, choosing the layout and font colour of each sheet row from the row's "tp"
    ''' value; Col is a 1-based column cursor that each branch resets and advances.
    ''' </summary>
    Public Sub ReportExport_ProductPartyWise(ByVal Open As String)
        Try
            Dim mg As String = String.Empty
            ' The wait overlay is closed before it is shown so a leftover instance is reset, and
            ' its labels are set before Refresh so they paint before the slow export starts.
            WaitShadow.Close() : WaitShadow.Show() : WaitShadow.Refresh() : WaitShadow.ShadoAlign(pleasewaitform) : pleasewaitform.lblMsg1.Text = "Exporting Report" : pleasewaitform.lblMsg2.Text = "to Excel file" : pleasewaitform.Refresh()
            Me.Cursor = Cursors.WaitCursor
            ' Create directory if it doesn't exist
            Dim reportFolder As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "reports")
            ' CreateDirectory does nothing if the folder already exists, so no existence check is
            ' needed.
            IO.Directory.CreateDirectory(reportFolder)
            ' Create report file name
            Dim reportFileName As String = $"GroupProductPartySummary_{Now:yyyyMMdd_HHmmss}.xlsx"
            ' The name carries the time to the second, so each export normally gets its own file
            ' rather than reopening an earlier one.
            Dim reportFileInfo As New IO.FileInfo(IO.Path.Combine(reportFolder, reportFileName))
            Dim Col As Integer = 1
            Dim rowNo As Integer = 1
            ' Create Excel Package
            Using package As New ExcelPackage(reportFileInfo)
                ' Add Main Worksheet
                Dim worksheet As ExcelWorksheet = package.Workbook.Worksheets.Add("Parcha Report")
                ' Four base columns are S.No., Product Name, Quantity and Amount; colCount bounds
                ' every banner, header and row style range.
                Dim colCount As Integer = 4
                If Setting.Itmcode = "A" Then
                    colCount += 1
                End If
                ' Company Details
                FormatHeaderRow(worksheet, rowNo, 1, colCount, CompName, Color.Navy, Color.White, True, 10)
                rowNo += 1
                FormatHeaderRow(worksheet, rowNo, 1, colCount, CompanyAdd, Color.Navy, Color.White, False, 10)
                rowNo += 1
                FormatHeaderRow(worksheet, rowNo, 1, colCount, $"{CompanyAdd1} {CompanyAdd2}", Color.Navy, Color.White, False, 10)
                rowNo += 1
                FormatHeaderRow(worksheet, rowNo, 1, colCount, $"{compshort}", Color.DarkGreen, Color.White, True, 10)
                rowNo += 1
                ' Any value other than "sale" produces the purchase title.
                If myReportFor = "sale" Then
                    mg = "PRODUCT / PARTY SALES SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
                Else
                    mg = "PRODUCT / PARTY PURCHASE SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
                End If
                FormatHeaderRow(worksheet, rowNo, 1, colCount, mg, Color.Navy, Color.White, False, 10)
                rowNo += 1
                ' Empty banner line used as a spacer before the column headers.
                FormatHeaderRow(worksheet, rowNo, 1, colCount, "", Color.Navy, Color.White, False, 10)
                rowNo += 1
                worksheet.Cells(rowNo, Col).Value = "S.No." : Col += 1
                If Setting.Itmcode = "A" Then
                    worksheet.Cells(rowNo, Col).Value = "Code" : Col += 1
                End If
                worksheet.Cells(rowNo, Col).Value = "Product Name" : Col += 1
                worksheet.Cells(rowNo, Col).Value = "Quantity" : Col += 1
                worksheet.Cells(rowNo, Col).Value = "Amount"
                Using headerRange = worksheet.Cells(rowNo, 1, rowNo, colCount)
                    headerRange.Style.Font.Bold = True
                    headerRange.Style.Fill.PatternType = Style.ExcelFillStyle.Solid
                    headerRange.Style.Fill.BackgroundColor.SetColor(Color.FromArgb(101, 67, 33))
                    headerRange.Style.Font.Color.SetColor(Color.White)
                    headerRange.Style.HorizontalAlignment = Style.ExcelHorizontalAlignment.Center
                End Using
                ' Rows tagged "line" fall into an empty branch and produce no sheet row; any
                ' unknown tag is also ignored.
                For Each row As DataRow In repDt.Rows
                    ' Group heading row: only serial and name are written, leaving Quantity and
                    ' Amount blank, with the whole row bold red.
                    If row.Item("tp") = "main" Then
                        rowNo += 1 : Col = 1 : worksheet.Cells(rowNo, Col).Value = row.Item("sno")
                        worksheet.Cells(rowNo, Col).Style.HorizontalAlignment = Style.ExcelHorizontalAlignment.Center
                        If Setting.Itmcode = "A" Then
                            Col += 1
                        End If
                        Col += 1 : worksheet.Cells(rowNo, Col).Value = row.Item("lname")
                        Using c = worksheet.Cells(rowNo, 1, rowNo, colCount)
                            c.Style.Font.Bold = True
                            c.Style.Font.Color.SetColor(Color.Red)
                        End Using

                    ElseIf row.Item("tp") = "party" Then

                        ' Detail row: the "cash" field goes to the Quantity column and "total" to
                        ' Amount, with Val turning text into numbers so Excel can sum them.
                        rowNo += 1 : Col = 1 : worksheet.Cells(rowNo, Col).Value = row.Item("sno")
                        worksheet.Cells(rowNo, Col).Style.HorizontalAlignment = Style.ExcelHorizontalAlignment.Right
                        If Setting.Itmcode = "A" Then
                            ' With the Code column on, an empty string is written there so the
                            ' name still lands in Product Name.
                            mg = String.Empty : Col += 1 : worksheet.Cells(rowNo, Col).Value = mg
                            ' Mid keeps at most the first 30 characters of the name, so a
                            ' 40-character name is cut to 30 before the city is appended.
                            mg = Mid(row.Item("lname"), 1, 30) & " " & row.Item("city") & ""
                            Col += 1 : worksheet.Cells(rowNo, Col).Value = mg
                        Else
                            mg = Mid(row.Item("lname"), 1, 30) & " " & row.Item("city") & ""
                            Col += 1 : worksheet.Cells(rowNo, Col).Value = mg

                        End If
                        Col += 1 : worksheet.Cells(rowNo, Col).Value = Val(row.Item("cash"))
                        Col += 1 : worksheet.Cells(rowNo, Col).Value = Val(row.Item("total"))
                    ElseIf row.Item("tp") = "batch" Then
                        ' Batch heading, laid out like a group heading but in orange-red.
                        rowNo += 1 : Col = 1 : worksheet.Cells(rowNo, Col).Value = row.Item("sno")
                        worksheet.Cells(rowNo, Col).Style.HorizontalAlignment = Style.ExcelHorizontalAlignment.Center
                        If Setting.Itmcode = "A" Then
                            mg = String.Empty : Col += 1 : worksheet.Cells(rowNo, Col).Value = mg
                        End If
                        Col += 1 : worksheet.Cells(rowNo, Col).Value = row.Item("lname")
                        Using c = worksheet.Cells(rowNo, 1, rowNo, colCount)
                            c.Style.Font.Bold = True
                            c.Style.Font.Color.SetColor(Color.OrangeRed)
                        End Using

                    ElseIf row.Item("tp") = "line" Then

                    ElseIf row.Item("tp") = "total" Or row.Item("tp") = "batchtotal" Then
                        rowNo += 1
                        ' Col starts one short because it is incremented before writing: with Code
                        ' on, 2 becomes 3 (Product Name); without it, 1 becomes 2.
                        If Setting.Itmcode = "A" Then
                            Col = 2
                        Else
                            Col = 1
                        End If
                        Col += 1 : worksheet.Cells(rowNo, Col).Value = row.Item("lname")
                        worksheet.Cells(rowNo, Col).Style.HorizontalAlignment = Style.ExcelHorizontalAlignment.Right
                        Col += 1 : worksheet.Cells(rowNo, Col).Value = Val(row.Item("cash"))
                        Col += 1 : worksheet.Cells(rowNo, Col).Value = Val(row.Item("total"))
                        Using c = worksheet.Cells(rowNo, 1, rowNo, colCount)
                            c.Style.Font.Bold = True
                            ' Batch subtotals are magenta and overall subtotals purple, so both
                            ' kinds of total stay distinguishable.
                            If row.Item("tp") = "batchtotal" Then
                                c.Style.Font.Color.SetColor(Color.Magenta)
                            Else
                                c.Style.Font.Color.SetColor(Color.Purple)
                            End If
                        End Using
                    End If
                Next
                ' Grand-totals row comes from the running totals, not from summing sheet cells.
                rowNo += 1
                ' Col starts at 0 so the first increment lands on column 1.
                Col = 0
                If Setting.Itmcode = "A" Then
                    Col += 1
                    worksheet.Cells(rowNo, Col).Value = ""
                End If
                Col += 1 : worksheet.Cells(rowNo, Col).Value = ""
                mg = "   Totals : "
                Col += 1 : worksheet.Cells(rowNo, Col).Value = mg
                ' The format string has Setting.Deci zeros after the point, so with Deci = 2 it is
                ' "0.00" and 12.5 becomes "12.50"; the result is stored as text, not a number.
                mg = Format(totqty, "0." & New String("0"c, Setting.Deci))
                Col += 1 : worksheet.Cells(rowNo, Col).Value = mg
                ' Net amount is sales minus returns, e.g. 1000 - 150 gives "850.00" with two
                ' decimals.
                mg = Format(totSale - totRetu, "0." & New String("0"c, Setting.Deci))
                Col += 1 : worksheet.Cells(rowNo, Col).Value = mg

                Using c = worksheet.Cells(rowNo, 1, rowNo, colCount)
                    c.Style.Font.Bold = True
                    c.Style.Fill.PatternType = Style.ExcelFillStyle.Solid
                    c.Style.Fill.BackgroundColor.SetColor(Color.FromArgb(101, 67, 33))
                    c.Style.Font.Color.SetColor(Color.White)
                    c.Style.HorizontalAlignment = Style.ExcelHorizontalAlignment.Center
                End Using
                ' Sales and returns totals are cleared here so the next export starts from zero.
                totSale = 0.0 : totRetu = 0.0

                ' Dimension covers every cell written so far, so autofit sizes all used columns,
                ' banner included.
                worksheet.Cells(worksheet.Dimension.Address).AutoFitColumns()

                ' Save and open the report
                package.Save()
                ' The file is opened only after Save has written it to disk.
                FileNamesModule.TryOpenFile(reportFileInfo.FullName)
            End Using

            Dim statusMessage As String = String.Empty

        Catch ex As Exception
            ' Any failure is shown as the full exception text; the workbook is not saved if the
            ' error occurs before Save.
            MsgBox(ex.ToString)
        Finally
            ' Reset cursor
            Me.Cursor = Cursors.Default
        End Try
        ' Runs after the Try block on both paths, because the Catch handles the exception instead
        ' of rethrowing it.
        pleasewaitform.Close() : WaitShadow.Close()
    End Sub
End Class
