' Builds a party summary in a new Excel workbook from repDt and then shows it in Excel, exports it
' to PDF or only saves it. The sheet gets four merged company and report heading rows, a
' six-column header row, one row per repDt row whose tp is "main", a totals row and a footer line.
' Each data row adds its cash and credit to the class-level totCash, subCash, totCr and subCr, so
' those fields hold running sums when the export ends. A wait form and its shadow stay on screen
' from the start of the export until after the workbook is handled.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Imports System.Drawing.Printing
Imports System.Runtime.InteropServices

Imports System.IO

Partial Public Class DailySupplierReportForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Open picks the output: "excel" saves and shows the workbook, "pdf" exports the sheet without
    ''' saving an .xls, and any other value saves the .xls and then ends Excel processes.
    ''' </summary>
    Sub ReportExport_Summary(ByVal Open As String)

        Dim RepHead1 As String = String.Empty
        ' Closing the shadow first and then showing it puts it up anew even if it was already
        ' open. Refresh paints the wait form right away, because the export that follows runs on
        ' the same thread.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()

        Dim xlsApp As Excel.Application = New Excel.Application
        Dim xlsWorkBook As Excel.Workbook = Nothing
        Dim xlsWorkSheet As Excel.Worksheet = Nothing

        Dim ColNo, RowNo As Integer

        ColNo = 0
        RowNo = 1
        Dim caption As String

        ' Hour, minute and second are added without zero padding, so 14:07:09 adds "_14_7_9". Only
        ' the date part depends on the current culture's date format.
        caption = "PartySummary_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second

        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & caption & ".xls"

        Dim PDFFileName As String = My.Application.Info.DirectoryPath & "\reports\" & caption

        Dim Title As String = String.Empty

        Try

            Me.Cursor = Cursors.WaitCursor
            xlsWorkBook = xlsApp.Workbooks.Add
            xlsWorkSheet = xlsWorkBook.ActiveSheet

            With xlsWorkSheet
                ' The table is six columns wide: S.NO., PARTY NAME, CITY, CASH, CREDIT and TOTAL.
                Dim cols As Integer = 6

                'write heading
                ColNo = 1 : RowNo = 1

                .Cells(RowNo, cols).MergeCells = True
                .Cells(RowNo, 2).Value = CompName
                ' The four heading rows share the same styling arguments except the last one,
                ' which is 13 for the company name row and 2 for the rest.
                FormatRow(RowNo, cols, xlsWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.Navy, Drawing.Color.White, 13)

                RowNo = RowNo + 1
                .Cells(RowNo, cols).MergeCells = True
                .Cells(RowNo, 2).Value = companyAdd
                FormatRow(RowNo, cols, xlsWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.Navy, Drawing.Color.White, 2)

                RowNo = RowNo + 1
                .Cells(RowNo, cols).MergeCells = True
                .Cells(RowNo, 2).Value = companyAdd1 & " " & companyAdd2
                FormatRow(RowNo, cols, xlsWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.Navy, Drawing.Color.White, 2)

                RowNo = RowNo + 1
                .Cells(RowNo, cols).MergeCells = True

                RepHead1 = "PARTY SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
                .Cells(RowNo, 2).Value = RepHead1
                FormatRow(RowNo, cols, xlsWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.Navy, Drawing.Color.White, 2)

                ' ColNo is 1 at this point, so this range covers only column 1, and the AutoFit
                ' applies to that column alone.
                .Range(.Cells(RowNo, ColNo), .Cells(RowNo, 1)).EntireColumn.AutoFit()

                ' ColNo is reset to 0 because each header cell increments it before writing, so
                ' the first header lands in column 1.
                ColNo = 0 : RowNo = RowNo + 1

                ColNo = ColNo + 1 : .Cells(RowNo, ColNo).Value() = "S.NO."
                FormatRow(RowNo, ColNo, xlsWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)

                ColNo = ColNo + 1 : .Cells(RowNo, ColNo).Value() = "PARTY NAME"
                FormatRow(RowNo, ColNo, xlsWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)

                ColNo = ColNo + 1 : .Cells(RowNo, ColNo).Value() = "CITY"
                FormatRow(RowNo, ColNo, xlsWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)

                ColNo = ColNo + 1 : .Cells(RowNo, ColNo).Value() = "CASH"
                FormatRow(RowNo, ColNo, xlsWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)

                ColNo = ColNo + 1 : .Cells(RowNo, ColNo).Value() = "CREDIT"
                FormatRow(RowNo, ColNo, xlsWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)

                ColNo = ColNo + 1 : .Cells(RowNo, ColNo).Value() = "TOTAL"
                FormatRow(RowNo, ColNo, xlsWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)

                Dim drr As DataRow

                ' Rows whose tp is not "main" are skipped entirely. Each written row reads its
                ' sno, lname, city, cash and final columns.
                For Each drr In repDt.Rows
                    If drr("tp") = "main" Then

                        RowNo = RowNo + 1
                        ColNo = 0
                        Title = drr("sno")
                        ' The trailing space is added before the serial number is written.
                        ColNo = ColNo + 1 : .Cells(RowNo, ColNo).Value() = Title & " "
                        FormatRow(RowNo, ColNo, xlsWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.White, 2)

                        Title = drr("lname")
                        ColNo = ColNo + 1 : .Cells(RowNo, ColNo).Value() = Title
                        FormatRow(RowNo, ColNo, xlsWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.White, 2)

                        ' A null city is written as a blank cell instead of failing on the
                        ' conversion.
                        If Not IsDBNull(drr("city")) Then
                            Title = drr("city")
                        Else
                            Title = ""
                        End If
                        ColNo = ColNo + 1 : .Cells(RowNo, ColNo).Value() = Title
                        FormatRow(RowNo, ColNo, xlsWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.White, 2)

                        ' Val returns 0 for text that doesn't start with a number, and a zero
                        ' amount is shown as "-". With Setting.Deci = 2 the pattern is "0.00", so
                        ' 12.5 is shown as "12.50".
                        If Val(drr("cash")) <> 0 Then
                            Title = Format(Val(drr("cash")), "0." & New String("0", Setting.Deci))
                        Else
                            Title = "-"
                        End If
                        ColNo = ColNo + 1 : .Cells(RowNo, ColNo).Value() = Title
                        FormatRow(RowNo, ColNo, xlsWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.White, 2)
                        ' These fields are added to but never reset in this method, so their
                        ' values carry over from whatever the class held before the call.
                        totCash = totCash + Val(drr("cash"))
                        subCash = subCash + Val(drr("cash"))

                        If Val(drr("final")) <> 0 Then
                            Title = Format(Val(drr("final")), "0." & New String("0", Setting.Deci))
                        Else
                            Title = "-"
                        End If
                        ColNo = ColNo + 1 : .Cells(RowNo, ColNo).Value() = Title
                        FormatRow(RowNo, ColNo, xlsWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.White, 2)

                        ' The row total is always formatted as a number, even when it is zero. For
                        ' example, cash 100 and final 50 with Deci 2 give "150.00", and two zero
                        ' amounts give "0.00" rather than "-".
                        Title = Format(Val(drr("cash")) + Val(drr("final")), "0." & New String("0", Setting.Deci))
                        ColNo = ColNo + 1 : .Cells(RowNo, ColNo).Value() = Title
                        FormatRow(RowNo, ColNo, xlsWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.White, 2)

                        totCr = totCr + Val(drr("final"))
                        subCr = subCr + Val(drr("final"))
                    End If
                Next

                ' Starting the totals row at column 3 puts the label under CITY and the three sums
                ' under CASH, CREDIT and TOTAL.
                RowNo = RowNo + 1
                ColNo = 0
                Title = "Totals : "
                ColNo = ColNo + 3 : .Cells(RowNo, ColNo).Value() = Title
                FormatRow(RowNo, ColNo, xlsWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)

                Title = Format(totCash, "0." & New String("0", Setting.Deci))
                ColNo = ColNo + 1 : .Cells(RowNo, ColNo).Value() = Title
                FormatRow(RowNo, ColNo, xlsWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)

                Title = Format(totCr, "0." & New String("0", Setting.Deci))
                ColNo = ColNo + 1 : .Cells(RowNo, ColNo).Value() = Title
                FormatRow(RowNo, ColNo, xlsWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)

                Title = Format(totCash + totCr, "0." & New String("0", Setting.Deci))
                ColNo = ColNo + 1 : .Cells(RowNo, ColNo).Value() = Title
                FormatRow(RowNo, ColNo, xlsWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)

                ' AutoFit runs after all the rows are written, so each column's width matches its
                ' longest value, including the totals.
                .Columns.AutoFit()

                ' Adding 3 to RowNo leaves two empty rows between the totals and the footer line.
                RowNo = RowNo + 3 : ColNo = 0
                ColNo = ColNo + 1 : .Cells(RowNo, 1).FONT.Name = "Courier New"
                .Cells(RowNo, 1).Value() = "Our software: Waves 5550100123"
                FormatRow_Merge(RowNo, 1, xlsWorkSheet, StyleExcel.Merge, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.White, 0, 3)

            End With

            ' The comparison with Open is case-sensitive, so "Excel" or "PDF" fall through to the
            ' save-only branch.
            If Open = "excel" Then
                xlsWorkBook.SaveAs(ExcelFilename)
                xlsApp.Visible = True
            ElseIf Open = "pdf" Then
                ' Only this worksheet is exported, limited to pages 1 to 10, and the PDF opens
                ' after publishing.
                xlsWorkSheet.ExportAsFixedFormat(XlFixedFormatType.xlTypePDF, PDFFileName, Quality:=XlFixedFormatQuality.xlQualityMinimum, OpenAfterPublish:=True, IncludeDocProperties:=True, From:=1, To:=10, IgnorePrintAreas:=True)
            Else
                ' After saving, every running process named EXCEL is ended, and the workbook is
                ' never shown.
                xlsWorkBook.SaveAs(ExcelFilename)
                For Each proc As Process In System.Diagnostics.Process.GetProcesses()
                    If proc.ProcessName = "EXCEL" Then
                        proc.Kill()
                    End If
                Next
            End If

            ' releaseObject runs only when the export succeeds. The Finally block below only
            ' clears the local references.
            releaseObject(xlsApp)
            releaseObject(xlsWorkBook)
            releaseObject(xlsWorkSheet)

        Catch ex As Exception
            ' Any error shows the full exception text in a message box, and the workbook may then
            ' be left unsaved.
            MsgBox(ex.ToString)
        Finally
            xlsApp = Nothing
            xlsWorkBook = Nothing
            xlsWorkSheet = Nothing

            ColNo = Nothing
            RowNo = Nothing
            Me.Cursor = Cursors.Default

        End Try
        ' Because the Catch does not rethrow, execution always reaches this point, so the wait
        ' form and its shadow close whether or not the export succeeded.
        pleasewaitform.Close()

        WaitShadow.Close()
    End Sub

End Class
