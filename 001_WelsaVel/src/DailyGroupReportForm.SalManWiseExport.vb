' Builds the "GROUP /SALMAN" sales or purchase summary as an Excel worksheet through Office
' interop, then shows it, publishes it as PDF, or saves it silently. The sheet gets three company
' header rows, a title row, a column heading row, one row per repDt record chosen by its "tp"
' value, and a totals row built from the totSale and totRetu fields. The method reads form state
' that must be set before the call: repDt, myReportFor, repDateFrom, repDateTo and both totals.
' Errors are shown in a message box rather than rethrown, so the wait form is always closed at the
' end.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.IO
Imports MimeKit
Imports Newtonsoft
Imports Newtonsoft.Json
Partial Public Class DailyGroupReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Open selects the output: "excel" saves the file and shows Excel, "pdf" publishes the
    ''' worksheet, and any other value saves the file and then ends every EXCEL process.
    ''' </summary>
    Sub ReportExport_SalmanWise(Open As String)
        Dim myString As String = String.Empty

        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()

        Dim excel As New Excel.Application
        Dim workbook As Excel.Workbook = Nothing
        Dim worksheet As Excel.Worksheet = Nothing
        Dim col As Integer = 0
        Dim row As Integer = 1


        Dim Title As String
        Dim PdfFilePath As String
        ' The date is turned into text using the current culture, and any slashes in it become
        ' hyphens because a slash in a file name would be read as a folder separator; the hour,
        ' minute and second keep names distinct between runs on the same day.
        Title = Replace("GroupSalmanWise_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second, "/", "-")
        ' ExcelFilename is a form-level field, not a local, so the saved path stays on the form
        ' after this method returns.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & Title & ".xls"
        ' No extension is added here; the PDF branch passes this path straight to
        ' ExportAsFixedFormat.
        PdfFilePath = My.Application.Info.DirectoryPath & "\reports\" & Title
        Dim myPath As String = ""

        Try
            Me.Cursor = Cursors.WaitCursor

            workbook = excel.Workbooks.Add
            worksheet = workbook.ActiveSheet


            Dim reportColumns As Integer = 6
            ' The width used for the header rows grows from 6 to 7 when MultiUnitBill is "Y", but
            ' the data rows below still fill only five columns.
            If Setting.MultiUnitBill = "Y" Then reportColumns = reportColumns + 1


            col = 1
            row = 1

            worksheet.Cells(row, reportColumns).MergeCells = True
            ' Header text goes into column 2, not column 1; the styling across the header width
            ' comes from FormatRow.
            worksheet.Cells(row, 2).Value = compname

            FormatRow(row, reportColumns, worksheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)
            row += 1

            worksheet.Cells(row, reportColumns).MergeCells = True
            worksheet.Cells(row, 2).Value = CompanyModule.companyadd
            FormatRow(row, reportColumns, worksheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            row += 1
            worksheet.Cells(row, reportColumns).MergeCells = True
            worksheet.Cells(row, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            FormatRow(row, reportColumns, worksheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            row += 1
            worksheet.Cells(row, reportColumns).MergeCells = True

            ' Any value of myReportFor other than "sale" produces the purchase title, so there is
            ' no third report kind.
            If myReportFor = "sale" Then
                myString = "GROUP /SALMAN SALES SUMMARY From " + Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            Else
                myString = "GROUP /SALMAN PURCHASE SUMMARY From " + Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            End If

            worksheet.Cells(row, 2).Value = myString
            FormatRow(row, reportColumns, worksheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' col is 1 here, so this range covers only column 1; every column is auto-fitted again
            ' once the data has been written.
            worksheet.Range(worksheet.Cells(row, col), worksheet.Cells(row, 1)).EntireColumn.AutoFit()

            col = 0
            row += 1

            col += 1
            worksheet.Cells(row, col).Value = "S.NO."
            FormatRow(row, col, worksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            col += 1
            worksheet.Cells(row, col).Value = "GROUP NAME"
            FormatRow(row, col, worksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            col += 1
            ' This third heading labels the column that later receives each row's "cash" value.
            If myReportFor = "sale" Then
                myString = "SALE"
            Else
                myString = "PURCHASE"
            End If
            worksheet.Cells(row, col).Value = myString
            FormatRow(row, col, worksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            col += 1
            worksheet.Cells(row, col).Value = "RETURN"
            FormatRow(row, col, worksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            col += 1
            worksheet.Cells(row, col).Value = "AMOUNT"
            FormatRow(row, col, worksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' Each record's "tp" picks its layout: "main" writes only the serial number and name,
            ' "mr" writes the name plus three amounts, "total" writes amounts under the last three
            ' headings, and "line" and unknown types add no row.
            For Each dr As DataRow In repDt.Rows
                If dr("tp") = "main" Then
                    row += 1
                    col = 0

                    myString = dr("sno")
                    col += 1
                    worksheet.Cells(row, col).Value = myString
                    FormatRow(row, col, worksheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)

                    ' Names are cut to their first 30 characters to keep the group column narrow.
                    myString = Mid(dr("lname"), 1, 30)
                    col += 1
                    worksheet.Cells(row, col).Value = myString
                    FormatRow(row, col, worksheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)

                ElseIf dr("tp") = "mr" Then
                    row += 1
                    col = 0

                    myString = dr("sno")
                    col += 1
                    worksheet.Cells(row, col).Value = myString
                    FormatRow(row, col, worksheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)

                    myString = Mid(dr("lname"), 1, 30)
                    col += 1
                    worksheet.Cells(row, col).Value = myString
                    FormatRow(row, col, worksheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)

                    ' With Setting.Deci = 2 the pattern is "0.00", so a cash value of "12.5" is
                    ' written as "12.50"; the cell's NumberFormat is set to the same pattern so
                    ' Excel shows the same number of decimals.
                    myString = Format(Val(dr("cash")), "0." & New String("0", Setting.Deci))
                    col += 1
                    worksheet.Cells(row, col).Value = myString
                    worksheet.Cells(row, col).NumberFormat = "0." & New String("0", Setting.Deci)
                    FormatRow(row, col, worksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    myString = Format(Val(dr("final")), "0." & New String("0", Setting.Deci))
                    col += 1
                    worksheet.Cells(row, col).Value = myString
                    worksheet.Cells(row, col).NumberFormat = "0." & New String("0", Setting.Deci)
                    FormatRow(row, col, worksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    myString = Format(Val(dr("total")), "0." & New String("0", Setting.Deci))
                    col += 1
                    worksheet.Cells(row, col).Value = myString
                    worksheet.Cells(row, col).NumberFormat = "0." & New String("0", Setting.Deci)
                    FormatRow(row, col, worksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                ElseIf dr("tp") = "line" Then

                ElseIf dr("tp") = "total" Then
                    row += 1
                    ' Starting at 2 leaves the serial and name cells empty, so the three amounts
                    ' sit under the SALE/PURCHASE, RETURN and AMOUNT headings.
                    col = 2

                    myString = Format(Val(dr("cash")), "0." & New String("0", Setting.Deci))
                    col += 1
                    worksheet.Cells(row, col).Value = myString
                    worksheet.Cells(row, col).NumberFormat = "0." & New String("0", Setting.Deci)
                    FormatRow(row, col, worksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    myString = Format(Val(dr("final")), "0." & New String("0", Setting.Deci))
                    col += 1
                    worksheet.Cells(row, col).Value = myString
                    worksheet.Cells(row, col).NumberFormat = "0." & New String("0", Setting.Deci)
                    FormatRow(row, col, worksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    myString = Format(Val(dr("total")), "0." & New String("0", Setting.Deci))
                    col += 1
                    worksheet.Cells(row, col).Value = myString
                    worksheet.Cells(row, col).NumberFormat = "0." & New String("0", Setting.Deci)
                    FormatRow(row, col, worksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                End If
            Next
            row += 1
            col = 0

            col += 1
            worksheet.Cells(row, col).Value = ""
            FormatRow(row, col, worksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            myString = "   Totals : "
            col += 1
            worksheet.Cells(row, col).Value = myString
            FormatRow(row, col, worksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' The grand totals come from the totSale and totRetu fields, not from summing the rows
            ' written above, so they are only correct if those fields were filled for the same
            ' repDt.
            myString = Format(totSale, "0." & New String("0", Setting.Deci))
            col += 1
            worksheet.Cells(row, col).Value = myString
            FormatRow(row, col, worksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            myString = Format(totRetu, "0." & New String("0", Setting.Deci))
            col += 1
            worksheet.Cells(row, col).Value = myString
            FormatRow(row, col, worksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ' AMOUNT is the plain sum: totSale 1000 with totRetu -150 gives 850, so returns reduce
            ' it only when totRetu holds negative values.
            myString = Format((totSale + totRetu), "0." & New String("0", Setting.Deci))
            col += 1
            worksheet.Cells(row, col).Value = myString
            FormatRow(row, col, worksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ' The totals are reset after use, so the next export needs them filled again before it
            ' is called.
            totSale = 0
            totRetu = 0
            worksheet.Columns.AutoFit()

            'ADD FOOTER
            row += 3
            ' Adding 3 to row leaves two blank rows between the totals row and the footer.
            col = 0

            col += 1
            worksheet.Cells(row, 1).FONT.Name = "Courier New"
            worksheet.Cells(row, 1).Value = "Our software: Northwind 555-0100"
            FormatRow_Merge(row, 1, worksheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)


            If Open = "excel" Then
                workbook.SaveAs(ExcelFilename)
                excel.Visible = True
            ElseIf Open = "pdf" Then
                ' The arguments are: minimum quality, include document properties, ignore print
                ' areas, pages 1 to 10 only, and open the PDF once it is published.
                worksheet.ExportAsFixedFormat(XlFixedFormatType.xlTypePDF,
                                            PdfFilePath, XlFixedFormatQuality.xlQualityMinimum, True,
                                            True, 1, 10, True)
            Else
                ' This branch saves the file and then ends every process named EXCEL, which
                ' includes this export's instance and any workbook the user has open in Excel.
                workbook.SaveAs(ExcelFilename)
                Dim pList() As Process = Process.GetProcesses
                For Each p As Process In pList
                    If p.ProcessName = "EXCEL" Then
                        p.Kill()
                    End If
                Next
            End If

            ' These release calls run only on success; on an exception, the Finally block only
            ' clears the references.
            releaseObject(excel)
            releaseObject(workbook)
            releaseObject(worksheet)

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Clearing the locals drops the managed references to the Excel objects after the
            ' releaseObject calls above.
            excel = Nothing
            workbook = Nothing
            worksheet = Nothing
            col = 0
            row = 0
            Me.Cursor = Cursors.Default


        End Try

        ' This runs after the Try block on every path, because the Catch reports the error and
        ' does not rethrow it.
        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub
End Class
