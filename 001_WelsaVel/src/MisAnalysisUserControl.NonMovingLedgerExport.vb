' Exports a ledger list to a new Excel workbook on a BackgroundWorker, then tells the user where
' it went. DoWork builds the sheet through Excel interop: four heading rows, a column-heading row,
' one row per data row and a footer row. It saves the workbook to the argument's file name and
' hands the same argument back as e.Result. RunWorkerCompleted reads that result to build a toast
' naming the file, or shows the worker's error message instead.
Partial Public Class MisAnalysisUserControl

    ''' <summary>
    ''' Runs on the BackgroundWorker thread: writes the ledger list the argument carries (_dt, with
    ''' lname, city, balance and baltype, as the non-moving, non-receipt lists load them) under
    ''' the company heading and _title into the workbook _filename, in the shape of the item
    ''' exports. The argument is handed on as the result.
    ''' </summary>
    Public Sub NonMovingLedgerExport_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        ' The cast and the Excel Application are created outside the Try, so a failure here
        ' escapes DoWork and reaches RunWorkerCompleted as e.Error.
        Dim args As ledgermodule.ReportExportArugumentType = e.Argument
        Dim xlApp As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.Application
        Dim xlWorkBook As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim xlWorkSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        ' Width of the data table (name, city, balance, baltype), passed to FormatRow for the
        ' heading rows.
        Dim lastCol As Integer = 4
        Dim iRow As Integer = 0
        Try
            xlWorkBook = xlApp.Workbooks.Add(System.Reflection.Missing.Value)
            xlWorkSheet = xlWorkBook.ActiveSheet
            ' Fills rows 1 to 4, with each heading text in column 2; the two extra address parts
            ' are joined with a space.
            For Each headLine As String In New String() {CompanyModule.compname, CompanyModule.companyadd, CompanyModule.companyAdd1 + " " + CompanyModule.companyAdd2, args._title}
                iRow = iRow + 1
                xlWorkSheet.Cells(iRow, lastCol).MergeCells = True
                xlWorkSheet.Cells(iRow, 2).Value = headLine
                ' The last argument is 8 for the first heading row and 2 for the other three.
                SharedExport.FormatRow(iRow, lastCol, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, IIf(iRow = 1, 8, 2))
            Next

            iRow = iRow + 1
            Dim heads As String() = {"Name", "City", "Balance", ""}
            For iCol As Integer = 1 To heads.Length
                xlWorkSheet.Cells(iRow, iCol).Value = heads(iCol - 1)
                ' Only column 3, Balance, gets TopHeading as its second style; the other columns
                ' get SubHeading.
                SharedExport.FormatRow(iRow, iCol, xlWorkSheet, SharedExport.StyleExcel.TopHeading, IIf(iCol = 3, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading), Color.Blue, Color.WhiteSmoke, 4)
            Next
            ' Data starts at row 6, after the four heading rows and the column-heading row.
            For Each dr As DataRow In args._dt.Rows
                iRow = iRow + 1
                xlWorkSheet.Cells(iRow, 1).numberformat = "@"
                ' Appending String.Empty turns a DBNull cell into "" before it is written.
                xlWorkSheet.Cells(iRow, 1).Value = dr("lname") & String.Empty
                xlWorkSheet.Cells(iRow, 2).numberformat = "@"
                xlWorkSheet.Cells(iRow, 2).Value = dr("city") & String.Empty
                xlWorkSheet.Cells(iRow, 3).numberformat = "0.00"
                ' Val reads the leading number, so an empty or non-numeric balance is written as
                ' 0.
                xlWorkSheet.Cells(iRow, 3).Value = Val(dr("balance") & String.Empty)
                xlWorkSheet.Cells(iRow, 4).numberformat = "@"
                xlWorkSheet.Cells(iRow, 4).Value = dr("baltype") & String.Empty
            Next
            ' AutoFit runs before the footer is written, so column widths follow the headings and
            ' data only.
            xlWorkSheet.Columns.AutoFit()

            iRow = iRow + 1
            xlWorkSheet.Cells(iRow, 6).MergeCells = True
            xlWorkSheet.Cells(iRow, 1).FONT.Name = "Courier New"
            xlWorkSheet.Cells(iRow, 1).Value = "Our software: WelsaVel 555-0134"
            SharedExport.FormatRow(iRow, 1, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.SubHeading, Color.Red, Color.White, 0)

            xlWorkBook.SaveAs(args._filename)
            xlWorkBook.Close()
            releaseObject(xlApp)
            releaseObject(xlWorkBook)
            releaseObject(xlWorkSheet)
        Catch ex As Exception
            ' An error inside the Try is shown here and not rethrown, so e.Result is still set and
            ' the completion handler announces the file.
            MsgBox(ex.ToString())
        Finally
            xlApp = Nothing
            xlWorkBook = Nothing
            xlWorkSheet = Nothing
        End Try
        e.Result = args
    End Sub

    ''' <summary>
    ''' Back on the thread that started the worker: tells the user where the file is, as the item
    ''' exports do.
    ''' </summary>
    Public Sub NonMovingLedgerExport_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        ' Only errors raised outside DoWork's Try arrive here.
        If e.Error IsNot Nothing Then
            MsgBox(e.Error.Message)
            Exit Sub
        End If
        Dim args As ledgermodule.ReportExportArugumentType = e.Result
        Dim obj As New Module5.Toast_Notification("Your Excel File is Ready", "Exporting data to excel file is finish." & vbNewLine & "File is saved at " & vbNewLine & args._filename, args._filename, args._msg)
    End Sub
End Class
