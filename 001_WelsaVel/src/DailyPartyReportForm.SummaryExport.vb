' Builds a party-wise cash and credit summary as an Excel worksheet through Office interop, then
' saves it, shows it or exports it as PDF. The single routine reads rows from the form's repDt
' table, the period from repDateFrom and repDateTo, and the heading text from CompanyModule. It
' writes cells with a row counter j and a column counter i, and styles each cell with FormatRow
' right after setting its value. Amounts are added to the form-level fields totCash, totCr,
' subCash and subCr as rows are written, and the totals row reads totCash and totCr. ExcelFilename
' is a form-level field set here.
Partial Public Class DailyPartyReportForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Open selects the output: "excel", "pdf", or any other value for a plain save without showing
    ''' Excel. The please-wait form is shown before Excel starts and is closed after the Try block,
    ''' whether or not the export failed.
    ''' </summary>
    Sub ReportExport_Summary(ByVal Open As String)
        Dim tName As String = String.Empty
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()

        Dim xlApp As Microsoft.Office.Interop.Excel.Application
        Dim xlWorkBook As Microsoft.Office.Interop.Excel.Workbook
        Dim xlWorkSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim misValue As Object = System.Reflection.Missing.Value
        Dim i As Integer = 0
        Dim j As Integer = 1
        ' The hour, minute and second are appended without zero padding, so a run at 14:05:09 ends
        ' in _14_5_9. The same stem is used for the .xls path and, without an extension, for the
        ' PDF.
        Dim myFn As String = "PartySummary_" & Microsoft.VisualBasic.Now.Date & "_" & Microsoft.VisualBasic.Now.Hour & "_" & Microsoft.VisualBasic.Now.Minute & "_" & Microsoft.VisualBasic.Now.Second
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & myFn & ".xls"
        Dim myPdf As String = My.Application.Info.DirectoryPath & "\reports\" & myFn
        Dim datacol As String = String.Empty
        Dim myRow() As DataRow

        ' Each call starts a new Excel instance, which stays hidden unless the excel option makes
        ' it visible.
        xlApp = New Microsoft.Office.Interop.Excel.Application
        xlWorkBook = Nothing
        xlWorkSheet = Nothing

        Try
            Cursor = Cursors.WaitCursor

            'Workbook and Worksheet
            xlWorkBook = xlApp.Workbooks.Add(misValue)
            xlWorkSheet = xlWorkBook.ActiveSheet


            ' The sheet has six columns: S.NO., party name, city, cash, credit and total. totCol
            ' is the last of these and is passed to FormatRow for the title rows.
            Dim totCol As Integer = 6

            'Titles Of report
            i = 1
            j = 1


            ' Each title row puts its text in column 2, passes column 6 to FormatRow with the
            ' Merge style, and advances j by one.
            xlWorkSheet.Cells(j, totCol).MergeCells = True
            xlWorkSheet.Cells(j, 2).Value = CompanyModule.compname
            FormatRow(j, totCol, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)
            j += 1

            xlWorkSheet.Cells(j, totCol).MergeCells = True
            xlWorkSheet.Cells(j, 2).Value = CompanyModule.companyadd
            FormatRow(j, totCol, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            j += 1

            xlWorkSheet.Cells(j, totCol).MergeCells = True
            xlWorkSheet.Cells(j, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            FormatRow(j, totCol, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            j += 1


            'Title of report
            xlWorkSheet.Cells(j, totCol).MergeCells = True

            ' Both dates are written day first, with dashes between day, month and year.
            tName = "PARTY SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            xlWorkSheet.Cells(j, 2).Value = tName
            FormatRow(j, totCol, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' Because i is still 1, this range is the single cell in column 1, so only column A is
            ' autofitted here. All columns are autofitted again after the totals row.
            xlWorkSheet.Range(xlWorkSheet.Cells(j, i), xlWorkSheet.Cells(j, 1)).EntireColumn.AutoFit()

            ' From here i restarts at 0 and is incremented before each cell, so the header fills
            ' columns 1 through 6 on the row after the title.
            i = 0
            j += 1
            i += 1
            xlWorkSheet.Cells(j, i).Value = "S.NO."
            FormatRow(j, i, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            i += 1
            xlWorkSheet.Cells(j, i).Value = "PARTY NAME"
            FormatRow(j, i, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            i += 1
            xlWorkSheet.Cells(j, i).Value = "CITY"
            FormatRow(j, i, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            i += 1
            xlWorkSheet.Cells(j, i).Value = "CASH"
            FormatRow(j, i, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            i += 1
            xlWorkSheet.Cells(j, i).Value = "CREDIT"
            FormatRow(j, i, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            i += 1
            xlWorkSheet.Cells(j, i).Value = "TOTAL"
            FormatRow(j, i, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)


            For Each dr As DataRow In repDt.Rows
                ' Only rows whose tp column is "main" become sheet rows. Other rows are skipped
                ' and add nothing to the totals.
                If dr("tp") = "main" Then
                    j += 1
                    i = 0
                    tName = dr.Item("sno")
                    i += 1
                    xlWorkSheet.Cells(j, i).Value = tName & " "
                    FormatRow(j, i, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    tName = dr.Item("lname")
                    i += 1
                    xlWorkSheet.Cells(j, i).Value = tName
                    FormatRow(j, i, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)

                    ' A null city is written as an empty string instead of failing the string
                    ' assignment.
                    If Not IsDBNull(dr.Item("city")) Then
                        tName = dr.Item("city")
                    Else
                        tName = ""
                    End If
                    i += 1
                    xlWorkSheet.Cells(j, i).Value = tName
                    FormatRow(j, i, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)


                    ' Amounts are formatted with Setting.Deci decimal places. For example, Deci 2
                    ' gives the pattern "0.00", and 1234.5 becomes 1234.50. A zero amount is shown
                    ' as a dash.
                    If Val(dr.Item("cash")) <> 0 Then
                        tName = Format(Val(dr.Item("cash")), "0." & New String("0", Setting.Deci))
                    Else
                        tName = "-"
                    End If
                    i += 1
                    xlWorkSheet.Cells(j, i).Value = tName
                    FormatRow(j, i, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    ' Cash is added to both running totals even when the cell shows a dash, in
                    ' which case zero is added.
                    totCash += Val(dr.Item("cash"))
                    subCash += Val(dr.Item("cash"))

                    If Val(dr.Item("final")) <> 0 Then
                        tName = Format(Val(dr.Item("final")), "0." & New String("0", Setting.Deci))
                    Else
                        tName = "-"
                    End If
                    i += 1
                    xlWorkSheet.Cells(j, i).Value = tName
                    FormatRow(j, i, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                    ' The row total is always formatted, so a party with zero cash and zero credit
                    ' shows 0.00 (with Deci 2) rather than a dash.
                    tName = Format(Val(dr.Item("cash")) + Val(dr.Item("final")), "0." & New String("0", Setting.Deci))
                    i += 1
                    xlWorkSheet.Cells(j, i).Value = tName
                    FormatRow(j, i, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    totCr += Val(dr.Item("final"))
                    subCr += Val(dr.Item("final"))

                End If
            Next

            ' The totals row follows the last data row. The label goes in column 3, so the three
            ' sums fall under cash, credit and total.
            j += 1
            i = 0
            tName = "Totals : "
            i += 3
            xlWorkSheet.Cells(j, i).Value = tName
            FormatRow(j, i, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            tName = Format(totCash, "0." & New String("0", Setting.Deci))
            i += 1
            xlWorkSheet.Cells(j, i).Value = tName
            FormatRow(j, i, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            tName = Format(totCr, "0." & New String("0", Setting.Deci))
            i += 1
            xlWorkSheet.Cells(j, i).Value = tName
            FormatRow(j, i, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            tName = Format(totCash + totCr, "0." & New String("0", Setting.Deci))
            i += 1
            xlWorkSheet.Cells(j, i).Value = tName
            FormatRow(j, i, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)


            ' Autofitting after every value is written lets each column's width follow its longest
            ' text.
            xlWorkSheet.Columns.AutoFit()

            ''Our software name
            j += 3
            i = 0
            i += 1
            ' The footer line sits two blank rows below the totals in column 1, is set in Courier
            ' New, and is styled by FormatRow_Merge with a final argument of 3.
            xlWorkSheet.Cells(j, 1).FONT.Name = "Courier New"
            xlWorkSheet.Cells(j, 1).Value = "Our software: Waves 01234567890"
            FormatRow_Merge(j, 1, xlWorkSheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            ' The excel option saves the workbook and hands the visible Excel window to the user
            ' without quitting it.
            If Open = "excel" Then
                xlWorkBook.SaveAs(ExcelFilename)
                xlApp.Visible = True

            ElseIf Open = "pdf" Then
                ' Pages 1 to 10 of the sheet are exported at minimum quality, with document
                ' properties included and print areas ignored. The workbook is then closed without
                ' saving, so this option leaves no .xls file.
                xlWorkSheet.ExportAsFixedFormat(Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, myPdf, Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10)
                xlWorkBook.Close(False)
                xlApp.Quit()

            Else
                ' Any other option saves the workbook and quits Excel without ever showing it.
                xlWorkBook.SaveAs(ExcelFilename)
                xlApp.Quit()
            End If

            ' The COM objects are released only on the success path. With the excel option, Excel
            ' keeps running for the user after the release.
            releaseObject(xlApp)
            releaseObject(xlWorkBook)
            releaseObject(xlWorkSheet)

        Catch ex As Exception
            ' The exception is shown rather than rethrown, so the cursor reset and the closing of
            ' the wait forms below still run after a failure. The hidden workbook is closed
            ' unsaved and Excel is quit.
            MsgBox(ex.ToString)
            If xlWorkBook IsNot Nothing Then xlWorkBook.Close(False)
            xlApp.Quit()
        Finally
            ' The references are cleared and the cursor is restored on both the success and
            ' failure paths.
            xlApp = Nothing
            xlWorkBook = Nothing
            xlWorkSheet = Nothing
            i = 0
            j = 0
            Cursor = Cursors.Default
        End Try
        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub
End Class
