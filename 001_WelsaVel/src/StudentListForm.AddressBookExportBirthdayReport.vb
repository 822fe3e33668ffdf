' Exports the student list held in myDt either as an Excel address book or as a birthday report.
' Export_ADDRESSBOOK writes a heading row and one row per student to a new Excel sheet, then saves
' it as .xls, exports it to PDF, or saves it and quits Excel, depending on its argument.
' Report_LEDGER_BIRTHDAY optionally filters to rows with a valid dob into repDt, works out page
' counts, and then previews, prints, or hands off to Export_BIRTHDAYS and Email_send. Both methods
' share form-level state such as myDt, repDt, ExcelFilename and the paging counters.
Imports System.IO
Imports System.Runtime.CompilerServices
Imports Microsoft.Office.Interop

Partial Friend Class StudentListForm
    Inherits System.Windows.Forms.Form

    Sub Export_ADDRESSBOOK(ByVal Open As String)
        Dim repDetail As String = String.Empty
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()

        Dim ExcelApp As New Microsoft.Office.Interop.Excel.Application
        Dim ExcelBook As Excel.Workbook = Nothing
        Dim ExcelSheet As Excel.Worksheet = Nothing
        Dim X As Integer = 0
        Dim Y As Integer = 1
        ' The name combines the date with hour, minute and second, so the .xls and PDF files
        ' written by one run share one base name.
        Dim FileName As String = "AddressBook_" & (Now.Date) & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second

        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & FileName & ".xls"
        Dim PdfFileName As String = My.Application.Info.DirectoryPath & "\reports\" & FileName

        Dim MyRange As String = String.Empty
        Try
            Cursor = Cursors.WaitCursor
            ExcelBook = ExcelApp.Workbooks.Add
            ExcelSheet = ExcelBook.ActiveSheet

            ' SharedExportStandard writes the standard top rows and returns a column, which is
            ' reset to 0 straight after so the headings start again in column 1.
            X = SharedExport.SharedExportStandard(1, X, Y, ExcelSheet, repDetail)
            X = 0
            ' Headings sit one row below Y, and X advances one column per heading, so the seven
            ' headings fill columns 1 to 7.
            X += 1 : Y += 1
            ExcelSheet.Cells(Y, X).Value = "S.NO."
            SharedExport.FormatRow(Y, X, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading,
                                   Drawing.Color.Blue, Drawing.Color.Silver, 2)
            X += 1
            ExcelSheet.Cells(Y, X).Value = "STUDENT NAME"
            SharedExport.FormatRow(Y, X, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading,
                                   Drawing.Color.Blue, Drawing.Color.Silver, 2)
            X += 1
            ExcelSheet.Cells(Y, X).Value = "MOBILE"
            SharedExport.FormatRow(Y, X, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading,
                                   Drawing.Color.Blue, Drawing.Color.Silver, 2)

            X += 1
            ExcelSheet.Cells(Y, X).Value = "F.MOBILE"
            SharedExport.FormatRow(Y, X, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading,
                                   Drawing.Color.Blue, Drawing.Color.Silver, 2)

            X += 1
            ExcelSheet.Cells(Y, X).Value = "ADDRESS 1"
            SharedExport.FormatRow(Y, X, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading,
                                   Drawing.Color.Blue, Drawing.Color.Silver, 2)
            X += 1
            ExcelSheet.Cells(Y, X).Value = "ADDRESS 2"
            SharedExport.FormatRow(Y, X, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading,
                                   Drawing.Color.Blue, Drawing.Color.Silver, 2)
            X += 1
            ExcelSheet.Cells(Y, X).Value = "CITY"
            SharedExport.FormatRow(Y, X, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading,
                                   Drawing.Color.Blue, Drawing.Color.Silver, 2)

            Dim SNO As Integer = 1
            ' Each record moves down one row and restarts at column 1, so the serial number and
            ' six fields land under the seven headings in the same order.
            For Each dRow As DataRow In myDt.Rows
                repDetail = SNO
                Y += 1 : X = 1
                ExcelSheet.Cells(Y, X).Value = repDetail
                repDetail = dRow!sname
                X += 1 : ExcelSheet.Cells(Y, X).Value = repDetail

                ' Concatenating with String.Empty turns a DBNull field into an empty string before
                ' it is assigned to the String variable; sname is assigned without it.
                repDetail = dRow!mobile & String.Empty
                X += 1 : ExcelSheet.Cells(Y, X).Value = repDetail

                repDetail = dRow!fmobile & String.Empty
                X += 1 : ExcelSheet.Cells(Y, X).Value = repDetail
                repDetail = dRow!padd & String.Empty
                X += 1 : ExcelSheet.Cells(Y, X).Value = repDetail
                repDetail = dRow!padd1 & String.Empty
                X += 1 : ExcelSheet.Cells(Y, X).Value = repDetail
                repDetail = dRow!city & String.Empty
                X += 1 : ExcelSheet.Cells(Y, X).Value = repDetail
                SNO += 1
            Next

            Y += 1 : X = 0
            X += 1 : X += 1 : X += 1
            ExcelSheet.Columns.AutoFit()

            ' Y was already moved one row past the last data row, so this places the footer four
            ' rows below it; for example, a last record on row 10 puts the footer on row 14.
            Y += 3 : X = 0
            X += 1 : ExcelSheet.Cells(Y, 1).FONT.Name = "Courier New"
            ExcelSheet.Cells(Y, 1).Value = "Our software: Northwind ERP 0123456789"
            ' The footer cell is formatted as a merge from column 1, with 3 as the final argument.
            SharedExport.FormatRow_Merge(Y, 1, ExcelSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.SubHeading,
                                   Drawing.Color.Blue, Drawing.Color.White, 0, 3)

            If Open = "excel" Then
                ExcelBook.SaveAs(ExcelFilename)
                ExcelApp.Visible = True
            ElseIf Open = "pdf" Then
                ' The PDF covers pages 1 to 10 at minimum quality and opens after publishing; no
                ' .xls is saved on this path.
                ExcelSheet.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, PdfFileName,
                                                  Excel.XlFixedFormatQuality.xlQualityMinimum,
                                                  True, True, 1, 10, True)
            Else
                ' Any other value of Open saves the workbook, then quits the Excel started here.
                ExcelBook.SaveAs(ExcelFilename)
                ExcelApp.Quit()
            End If

            ' These COM objects are released only when the save or export succeeds; on an
            ' exception the Finally block only drops the references and restores the cursor.
            releaseObject(ExcelApp)
            releaseObject(ExcelBook)
            releaseObject(ExcelSheet)

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ExcelApp = Nothing
            ExcelBook = Nothing
            ExcelSheet = Nothing
            X = Nothing
            Y = Nothing
            Cursor = Cursors.Default
        End Try
        ' The wait forms close after the Try block, so they are closed whether the export
        ' succeeded or failed.
        pleasewaitform.Close()
        WaitShadow.Close()
        Exit Sub
    End Sub

    Sub Report_LEDGER_BIRTHDAY(ByVal pp As String)

        Dim myDoc As New Printing.PrintDocument
        Dim repDetail As String = String.Empty
        AddHandler myDoc.PrintPage, AddressOf report_LEDGER_BIRTHDAY_Print
        rowPerPage = 45
        ' A Yes answer limits the report to records whose dob parses as a date; any other answer
        ' reports every record.
        reply = MsgBox("Only Print Records Have Birthdate", MsgBoxStyle.YesNo)
        If reply = MsgBoxResult.Yes Then
            dtPrint = True
        Else
            dtPrint = False
        End If
        repDt = New DataTable
        ' Clone copies only the columns, so repDt starts empty and receives the matching rows
        ' through ImportRow.
        repDt = myDt.Clone
        If dtPrint = True Then
            For Each rowRec As DataRow In myDt.Rows
                If IsDate(rowRec!dob) = True Then
                    repDt.ImportRow(rowRec)
                End If
            Next
        Else
            repDt = New DataTable
            ' Without the filter, repDt refers to myDt itself rather than to a copy.
            repDt = myDt
        End If
        ' If totalPage holds a whole number, 100 rows give 100 / 45 = 2.22, stored as 2; since 2 ×
        ' 45 = 90 is below 100, one page is added, making 3.
        totalPage = repDt.Rows.Count / rowPerPage
        If (totalPage * rowPerPage) < repDt.Rows.Count Then
            totalPage += 1
        End If

        ' Row and page counters restart at 1 so each preview or print begins on the first record.
        curRow = 1 : curPage = 1
        If repDt.Rows.Count > 0 Then

            If pp = "view" Then
                ' The list form is disabled while the preview is open, and FromForm and
                ' FromFormFocus tell the preview form where to return.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = myDoc
            ElseIf pp = "print" Then
                myDoc.Print()
            Else
                ' Any value other than "view" or "print" is passed to Export_BIRTHDAYS, and
                ' "email" additionally sends the result.
                Export_BIRTHDAYS(pp)
                If pp = "email" Then
                    Email_send()
                End If
            End If
        Else
            MsgBox("No record found")
            ' With no rows to report, the form is re-enabled and focus returns to the grid.
            Me.Enabled = True : DGV.Focus()
        End If
    End Sub
End Class
