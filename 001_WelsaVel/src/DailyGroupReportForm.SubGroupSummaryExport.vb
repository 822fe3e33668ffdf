' Builds a group-wise sales or purchase summary as an Excel worksheet through Excel interop, then
' shows it in Excel, exports it to PDF, or only saves it, depending on the Open argument. Rows
' come from repDt, and only those whose tp is main, smain or imain are written, one colored line
' each, followed by a totals line. The totals come from the form-level accumulators totqty,
' totCash and totCr, which only tp = "main" rows feed. These are reset after the totals are
' written and again in Finally, so each export starts from zero. The grid key handlers send Escape
' back to the date input, Enter to the summary call, and Ctrl+P to the print controls.
Imports WelsaVel.SharedExport
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class DailyGroupReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Open chooses how the export ends: "excel" saves the file and leaves Excel visible, "pdf"
    ''' writes a PDF and quits Excel, and any other value saves the .xls and quits. The Catch does
    ''' not rethrow, so the wait form closes at the end on every path.
    ''' </summary>
    Public Sub ReportExport_SubGroupSummary(ByVal Open As String)
        Dim data As String = String.Empty

        ' The overlay is closed before it is shown, so it starts fresh before being aligned to
        ' pleasewaitform and given the export message.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()


        Dim xlApp As Excel.Application = New Excel.Application
        Dim xlWorkBook As Excel.Workbook = Nothing
        Dim xlWorkSheet As Excel.Worksheet = Nothing

        Dim xlCol As Integer = 0
        Dim xlRow As Integer = 1

        ' The date part of the stamp follows the current culture, and any backslash in it becomes
        ' a dash so it cannot add folders to the path.
        Dim xltime As String = Replace("SubGroupSummary_" & Microsoft.VisualBasic.Now.Date & "_" & Microsoft.VisualBasic.Now.Hour & "_" & Microsoft.VisualBasic.Now.Minute & "_" & Microsoft.VisualBasic.Now.Second, "\", "-")
        ' ExcelFilename is a form-level field, so the path of the last export outlives this call.
        ' xlPDF is the same path without an extension and is passed to ExportAsFixedFormat.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & xltime & ".xls"
        Dim xlPDF As String = My.Application.Info.DirectoryPath & "\reports\" & xltime

        Dim dataSum As String = String.Empty

        Try
            Me.Cursor = Cursors.WaitCursor

            xlWorkBook = xlApp.Workbooks.Add()
            xlWorkSheet = xlWorkBook.ActiveSheet()
            ' The six columns are S.NO., GROUP, QUANTITY, CASH, CREDIT and TOTAL. When
            ' MultiUnitBill is "Y", the title rows span seven columns, while the data rows still
            ' fill six.
            Dim maxcol As Integer = 6
            If setupmodule.Setting.MultiUnitBill = "Y" Then maxcol += 1

            xlCol = 1
            xlRow = 1
            ' Each title row writes its text in column 2 and styles the row out to maxcol with
            ' StyleExcel.Merge.
            xlWorkSheet.Cells(xlRow, maxcol).MergeCells = True
            xlWorkSheet.Cells(xlRow, 2).Value = CompanyModule.compname
            SharedExport.FormatRow(xlRow, maxcol, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)

            xlRow += 1
            xlWorkSheet.Cells(xlRow, maxcol).MergeCells = True
            xlWorkSheet.Cells(xlRow, 2).Value = CompanyModule.companyadd
            SharedExport.FormatRow(xlRow, maxcol, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            xlRow += 1
            xlWorkSheet.Cells(xlRow, maxcol).MergeCells = True
            xlWorkSheet.Cells(xlRow, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            SharedExport.FormatRow(xlRow, maxcol, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            xlRow += 1
            xlWorkSheet.Cells(xlRow, maxcol).MergeCells = True
            ' myReportFor = "sale" gives the sales heading, and any other value gives the purchase
            ' heading. Both use dd-MM-yyyy for the range.
            If myReportFor = "sale" Then
                dataSum = "GROUP SALES SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            Else
                dataSum = "GROUP PURCHASE SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            End If

            xlWorkSheet.Cells(xlRow, 2).Value = dataSum
            FormatRow(xlRow, maxcol, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            xlWorkSheet.Range(xlWorkSheet.Cells(xlRow, xlCol), xlWorkSheet.Cells(xlRow, 1)).EntireColumn.AutoFit()


            ' xlCol is reset to 0 and raised before each write, so the labels fall in columns 1 to
            ' 6 in order. Each cell is styled on its own by FormatRow.
            xlCol = 0
            xlRow = xlRow + 1
            xlCol = xlCol + 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = "S.NO."
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            xlCol = xlCol + 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = "GROUP"
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            xlCol = xlCol + 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = "QUANTITY"
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            xlCol = xlCol + 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = "CASH"
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            xlCol = xlCol + 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = "CREDIT"
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            xlCol = xlCol + 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = "TOTAL"
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)


            ' Rows with any other tp are skipped. Colors are red for main, blue for smain and
            ' purple for imain.
            For Each row As DataRow In repDt.Rows
                If row.Item("tp") = "main" Or row.Item("tp") = "smain" Or row.Item("tp") = "imain" Then
                    Dim fcolor As Color = Color.Red
                    If row.Item("tp") = "smain" Then fcolor = Color.Blue
                    If row.Item("tp") = "imain" Then fcolor = Color.Purple

                    xlRow += 1
                    xlCol = 0

                    data = row.Item("sno")

                    xlCol = xlCol + 1
                    xlWorkSheet.Cells(xlRow, xlCol).Value = data
                    FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, fcolor, Color.White, 2)

                    data = row.Item("sname")

                    xlCol = xlCol + 1
                    xlWorkSheet.Cells(xlRow, xlCol).Value = data
                    FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, fcolor, Color.White, 2)

                    ' Quantity is shown with Setting.DeciStock decimals. For example, DeciStock 2
                    ' and qty 3.5 give the pattern "0.00" and the text "3.50". The cell's
                    ' NumberFormat falls back to "0" when DeciStock is 0.
                    data = Format(Val(row.Item("qty")), "0." & New String("0", CInt(Setting.DeciStock)))

                    xlCol = xlCol + 1
                    xlWorkSheet.Cells(xlRow, xlCol).Value = data
                    xlWorkSheet.Cells(xlRow, xlCol).NumberFormat = If(CInt(Setting.DeciStock) > 0, "0." & New String("0", CInt(Setting.DeciStock)), "0")
                    FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, fcolor, Color.White, 2)

                    ' smain and imain rows are displayed but never added to any total.
                    If row.Item("tp") = "main" Then
                        totqty += Val(row.Item("qty"))
                    End If

                    ' Val reads text that does not start with a number as 0, so a zero or
                    ' non-numeric cash value shows "-".
                    If Val(row.Item("cash")) <> 0 Then
                        data = Format(Val(row.Item("cash")), "0." & New String("0", CInt(Setting.Deci)))
                    Else
                        data = "-"
                    End If

                    xlCol = xlCol + 1
                    xlWorkSheet.Cells(xlRow, xlCol).Value = data
                    xlWorkSheet.Cells(xlRow, xlCol).NumberFormat = "0"
                    FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, fcolor, Color.White, 2)

                    If row.Item("tp") = "main" Then
                        totCash += Val(row.Item("cash"))
                        subCash += Val(row.Item("cash"))
                    End If

                    ' The cancel marker is checked before Val because Val reads it as 0. It is
                    ' written as text and not added to totCr.
                    If row.Item("final") = "** CANCEL **" Then
                        data = "** CANCEL **"
                    Else

                        If Val(row.Item("final")) <> 0 Then
                            data = Format(Val(row.Item("final")), "0." & New String("0", CInt(Setting.Deci)))
                        Else
                            data = "-"
                        End If

                        If row.Item("tp") = "main" Then
                            totCr += Val(row.Item("final"))
                            subCr += Val(row.Item("final"))
                        End If
                    End If

                    xlCol = xlCol + 1
                    xlWorkSheet.Cells(xlRow, xlCol).Value = data
                    xlWorkSheet.Cells(xlRow, xlCol).NumberFormat = "0"
                    FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, fcolor, Color.White, 2)


                    ' TOTAL is cash plus final. For example, cash 100 and final 250 with Deci 2
                    ' give "350.00". For a cancelled row, Val of the marker is 0, so TOTAL equals
                    ' cash.
                    data = Format(Val(row.Item("cash")) + Val(row.Item("final")), "0." & New String("0", CInt(Setting.Deci)))

                    xlCol = xlCol + 1
                    xlWorkSheet.Cells(xlRow, xlCol).Value = data
                    xlWorkSheet.Cells(xlRow, xlCol).NumberFormat = "0"
                    FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, fcolor, Color.White, 2)
                End If
            Next

            ' The totals row follows the last written row. It has a label in column 2 and sums in
            ' columns 3 to 6, with TOTAL as totCash + totCr.
            xlRow += 1
            xlCol = 0

            xlCol = xlCol + 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = ""
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            data = "   Totals : "

            xlCol = xlCol + 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = data
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            xlCol = xlCol + 1
            data = Format(totqty, "0." & New String("0", CInt(Setting.DeciStock)))
            xlWorkSheet.Cells(xlRow, xlCol).Value = data
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            data = Format(totCash, "0." & New String("0", CInt(Setting.Deci)))

            xlCol = xlCol + 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = data
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            data = Format(totCr, "0." & New String("0", CInt(Setting.Deci)))

            xlCol = xlCol + 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = data
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            data = Format(totCash + totCr, "0." & New String("0", CInt(Setting.Deci)))

            xlCol = xlCol + 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = data
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ' Clearing right after use keeps a later call from adding onto these sums. Finally
            ' repeats the reset for paths that fail before this point.
            totCash = 0
            totCr = 0
            totqty = 0

            ' AutoFit runs after all rows so widths take in both data and totals.
            xlWorkSheet.Columns.AutoFit()

            ' The footer sits three rows below the totals, in Courier New, merged across three
            ' columns starting at column 1.
            xlRow = xlRow + 3
            xlCol = 0


            xlCol = xlCol + 1
            xlWorkSheet.Cells(xlRow, 1).FONT.Name = "Courier New"
            xlWorkSheet.Cells(xlRow, 1).Value = "Our software: Examplesoft 555-0100"

            FormatRow_Merge(xlRow, 1, xlWorkSheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            ' In the excel branch the workbook stays open and Excel keeps running for the user to
            ' work with.
            If Open = "excel" Then

                xlWorkBook.SaveAs(ExcelFilename)
                xlApp.Visible = True

            ElseIf Open = "pdf" Then

                ' The arguments include document properties, ignore print areas, publish pages 1
                ' to 10 at minimum quality, and open the PDF afterwards. The workbook is then
                ' closed without saving.
                xlWorkSheet.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, xlPDF, Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
                xlWorkBook.Close(False)
                xlApp.Quit()

            Else
                xlWorkBook.SaveAs(ExcelFilename)

                xlWorkBook.Close(False)
                xlApp.Quit()


            End If
            ' These calls run only when the export succeeds. Finally then drops the local
            ' references.
            releaseObject(xlApp)
            releaseObject(xlWorkBook)
            releaseObject(xlWorkSheet)
        Catch ex As Exception
            ' The full exception text is shown. Excel is quit only if it is not visible, so a
            ' session the user already sees stays open. DisplayAlerts = False stops Quit from
            ' asking to save, and the empty inner Catch ignores a failure while quitting.
            MsgBox(ex.ToString)
            Try
                If Not xlApp.Visible Then
                    xlApp.DisplayAlerts = False
                    xlApp.Quit()
                End If
            Catch
            End Try
        Finally
            ' Finally runs after success and failure alike, clearing the totals, the Excel
            ' references and the cursor.
            totCash = 0
            totCr = 0
            totqty = 0
            xlApp = Nothing
            xlWorkBook = Nothing
            xlWorkSheet = Nothing
            xlCol = 0
            xlRow = 0
            Me.Cursor = Cursors.Default
        End Try


        ' This sits outside the Try, so the wait form closes even after an error has been
        ' reported.
        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub

    ''' <summary>
    ''' The status bar shows the keys the grid handles while it has focus.
    ''' </summary>
    Private Sub DGV_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        MainMdi.ssCommand.Text = "Ctrl+P = Print,    Esc=Exit"
    End Sub

    ''' <summary>
    ''' Escape disables the grid, calls Shadow with "control" and returns focus to txtDateFrom.
    ''' Enter calls _Call_Summary only in summary mode, but every Enter is marked handled so the
    ''' grid does not act on it itself.
    ''' </summary>
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Escape Then
            DGV.Enabled = False
            Shadow("control")
            txtDateFrom.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            If myReportType = "summary" Then
                _Call_Summary()
            End If
            e.Handled = True
        End If
    End Sub

    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' Character code 16 is what Ctrl+P produces, which matches the Ctrl+P hint set on entering
        ' the grid.
        If Asc(e.KeyChar) = 16 Then
            DGV.Enabled = False
            Shadow("print")
            btnPreviewReport.Focus()
        End If
    End Sub

End Class
