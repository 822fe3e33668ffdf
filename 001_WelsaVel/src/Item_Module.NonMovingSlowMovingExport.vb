' Builds Excel workbooks for two item reports on a BackgroundWorker thread, and also provides a
' helper that works out the next item code. Each DoWork handler takes a ReportExportArugumentType
' from e.Argument and copies its file name and message into the module fields myFilename and
' myMsg. It then writes a company header, a column heading row and one sheet row per DataRow of
' args._dt through Excel interop, and saves the file. The matching RunWorkerCompleted handler
' reads those same shared fields to show a toast, so it depends on its DoWork having run last.
' new_ItemCode takes the highest code in the items table plus one, may replace it with a value
' from the slipno table, and resets slipno.code.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.IO
Imports WavesControlsLib
Imports WelsaVel.AI
Partial Module item_module

    ''' <summary>
    ''' Writes three columns (Name, Count and Balance) from the BillName, cnt and balance fields.
    ''' The header occupies rows 1 to 4, the heading row is row 5, and data starts at row 6.
    ''' </summary>
    Public Sub NonMovingItemExport_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim args As ledgermodule.ReportExportArugumentType = e.Argument
        ' These are set before Excel starts, so the completion handler can find the path once the
        ' save has succeeded.
        myFilename = args._filename
        myMsg = args._msg

        ' Excel is created outside the Try, so a failure here skips the MsgBox, but
        ' BackgroundWorker still reports it to RunWorkerCompleted through e.Error.
        Dim xlApp As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.Application
        Dim xlWorkBook As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim xlWorkSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim iCol As Integer = 0
        Dim iRow As Integer = 1
        Dim obj As New Random()
        Dim logo As String = String.Empty

        Dim heading2 As String = String.Empty

        Dim lastCol As Integer
        Dim dr As Data.DataRow
        Try
            xlWorkBook = xlApp.Workbooks.Add(System.Reflection.Missing.Value)
            xlWorkSheet = xlWorkBook.ActiveSheet
            ' lastCol 3 matches the three data columns. Each header row marks cell (row, 3) as
            ' merged, writes its text into column 2 and passes lastCol to FormatRow.
            lastCol = 3
            iCol = 1
            iRow = 1
            xlWorkSheet.Cells(iRow, lastCol).MergeCells = True
            xlWorkSheet.Cells(iRow, 2).Value = CompanyModule.compname
            SharedExport.FormatRow(iRow, lastCol, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 8)

            iRow = iRow + 1
            xlWorkSheet.Cells(iRow, lastCol).MergeCells = True
            xlWorkSheet.Cells(iRow, 2).Value = CompanyModule.companyadd
            SharedExport.FormatRow(iRow, lastCol, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            iRow = iRow + 1
            xlWorkSheet.Cells(iRow, lastCol).MergeCells = True
            xlWorkSheet.Cells(iRow, 2).Value = CompanyModule.companyAdd1 + " " + CompanyModule.companyAdd2
            SharedExport.FormatRow(iRow, lastCol, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            iRow = iRow + 1
            xlWorkSheet.Cells(iRow, lastCol).MergeCells = True
            xlWorkSheet.Cells(iRow, 2).Value = args._title
            SharedExport.FormatRow(iRow, lastCol, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            xlWorkSheet.Range(xlWorkSheet.Cells(iRow, iCol), xlWorkSheet.Cells(iRow, 1)).EntireColumn.AutoFit()


            ' Resetting iCol to 0 and then adding 1 keeps every column step the same. On this row,
            ' iRow goes from 4 to 5.
            iCol = 0
            iRow = iRow + 1
            iCol = iCol + 1
            xlWorkSheet.Cells(iRow, iCol).Value = "Name"
            SharedExport.FormatRow(iRow, iCol, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            iCol = iCol + 1
            xlWorkSheet.Cells(iRow, iCol).Value = "Count"
            SharedExport.FormatRow(iRow, iCol, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            iCol = iCol + 1
            xlWorkSheet.Cells(iRow, iCol).Value = "Balance"
            SharedExport.FormatRow(iRow, iCol, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            Dim heading As String = String.Empty
            ' An empty _dt produces no data rows, so the footer lands on row 6 directly under the
            ' headings.
            For Each dr In args._dt.Rows
                iRow = iRow + 1
                iCol = 0
                iCol = iCol + 1
                ' The "@" format is set before the value, so Name and Count are stored as text
                ' rather than converted by Excel.
                xlWorkSheet.Cells(iRow, iCol).numberformat = "@"
                xlWorkSheet.Cells(iRow, iCol).Value = dr("BillName")

                iCol = iCol + 1
                xlWorkSheet.Cells(iRow, iCol).numberformat = "@"
                xlWorkSheet.Cells(iRow, iCol).Value = dr("cnt")
                iCol = iCol + 1
                xlWorkSheet.Cells(iRow, iCol).numberformat = "0.00"
                ' Val reads the leading numeric part of the value. For example, "150.5" becomes
                ' 150.5 and is shown as 150.50 under "0.00".
                xlWorkSheet.Cells(iRow, iCol).Value = Val(dr("balance"))

            Next
            ' AutoFit runs after all data is written, so column widths cover the longest value.
            xlWorkSheet.Columns.AutoFit()
            iRow = iRow + 1
            iCol = 0
            iCol = iCol + 1
            ' The footer goes on the row after the last data row. Its text is in column 1 in
            ' Courier New, and FormatRow is applied twice, first with Merge and then with
            ' SubHeading styling.
            xlWorkSheet.Cells(iRow, 6).MergeCells = True
            xlWorkSheet.Cells(iRow, iCol).FONT.Name = "Courier New"
            xlWorkSheet.Cells(iRow, iCol).Value = "Our software: WelsaVel 555-0134"

            SharedExport.FormatRow(iRow, iCol, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.SubHeading, Color.Red, Color.White, 0)

            SharedExport.FormatRow(iRow, iCol, xlWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.White, 0)


            ' The workbook is saved, closed and Excel is quit before releaseObject is called on
            ' each of the three COM references.
            xlWorkBook.SaveAs(args._filename)
            xlWorkBook.Close()
            xlApp.Quit()

            releaseObject(xlApp)
            releaseObject(xlWorkBook)
            releaseObject(xlWorkSheet)
        Catch ex As Exception
            ' The exception is shown and then rethrown, so RunWorkerCompleted sees the error and
            ' does not show the ready notification.
            MsgBox(ex.ToString())
            ' Close(False) discards the unsaved workbook, so Quit does not stop on a save prompt.
            If xlWorkBook IsNot Nothing Then xlWorkBook.Close(False)
            xlApp.Quit()
            releaseObject(xlApp)
            releaseObject(xlWorkBook)
            releaseObject(xlWorkSheet)
            Throw
        Finally
            ' Finally runs after the rethrow as well, so the references are cleared on both paths.
            xlApp = Nothing
            xlWorkBook = Nothing
            xlWorkSheet = Nothing
            iCol = 0
            iRow = 0
        End Try

    End Sub

    Public Sub NonMovingItemExport_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        ' When DoWork failed, the toast is skipped and the MsgBox from DoWork is the only
        ' feedback.
        If e.Error IsNot Nothing Then Exit Sub
        ' The message and file path come from the shared fields set in DoWork, not from e.Result.
        Dim obj As New Module5.Toast_Notification("Your Excel File is Ready", "Exporting data to excel file is finish." & vbNewLine & "File is saved at " & vbNewLine & myFilename, myFilename, myMsg)
    End Sub
    ''' <summary>
    ''' Same layout as the non-moving export but with five columns: Name, Count, Qty, Balance and
    ''' Unit. The header still uses lastCol 3.
    ''' </summary>
    Public Sub SlowMovingItemExport_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim args As ledgermodule.ReportExportArugumentType = e.Argument
        myFilename = args._filename
        myMsg = args._msg

        Dim xlApp As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.Application
        Dim xlWorkBook As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim xlWorkSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim iCol As Integer = 0
        Dim iRow As Integer = 1
        Dim obj As New Random()
        Dim logo As String = String.Empty

        Dim heading2 As String = String.Empty

        Dim lastCol As Integer
        Dim dr As Data.DataRow
        Try
            xlWorkBook = xlApp.Workbooks.Add(System.Reflection.Missing.Value)
            xlWorkSheet = xlWorkBook.ActiveSheet
            lastCol = 3
            iCol = 1
            iRow = 1
            xlWorkSheet.Cells(iRow, lastCol).MergeCells = True
            xlWorkSheet.Cells(iRow, 2).Value = CompanyModule.compname
            SharedExport.FormatRow(iRow, lastCol, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 8)

            iRow = iRow + 1
            xlWorkSheet.Cells(iRow, lastCol).MergeCells = True
            xlWorkSheet.Cells(iRow, 2).Value = CompanyModule.companyadd
            SharedExport.FormatRow(iRow, lastCol, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            iRow = iRow + 1
            xlWorkSheet.Cells(iRow, lastCol).MergeCells = True
            xlWorkSheet.Cells(iRow, 2).Value = CompanyModule.companyAdd1 + " " + CompanyModule.companyAdd2
            SharedExport.FormatRow(iRow, lastCol, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            iRow = iRow + 1
            xlWorkSheet.Cells(iRow, lastCol).MergeCells = True
            xlWorkSheet.Cells(iRow, 2).Value = args._title
            SharedExport.FormatRow(iRow, lastCol, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            xlWorkSheet.Range(xlWorkSheet.Cells(iRow, iCol), xlWorkSheet.Cells(iRow, 1)).EntireColumn.AutoFit()


            iCol = 0
            iRow = iRow + 1
            iCol = iCol + 1
            xlWorkSheet.Cells(iRow, iCol).Value = "Name"
            SharedExport.FormatRow(iRow, iCol, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            iCol = iCol + 1
            xlWorkSheet.Cells(iRow, iCol).Value = "Count"
            SharedExport.FormatRow(iRow, iCol, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            iCol = iCol + 1
            xlWorkSheet.Cells(iRow, iCol).Value = "Qty"
            SharedExport.FormatRow(iRow, iCol, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)


            iCol = iCol + 1
            xlWorkSheet.Cells(iRow, iCol).Value = "Balance"
            SharedExport.FormatRow(iRow, iCol, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            iCol = iCol + 1
            xlWorkSheet.Cells(iRow, iCol).Value = "Unit"
            SharedExport.FormatRow(iRow, iCol, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            Dim heading As String = String.Empty
            For Each dr In args._dt.Rows
                iRow = iRow + 1
                iCol = 0
                iCol = iCol + 1
                xlWorkSheet.Cells(iRow, iCol).numberformat = "@"
                xlWorkSheet.Cells(iRow, iCol).Value = dr("BillName")

                iCol = iCol + 1
                ' Unlike the non-moving export, Count here uses the numeric "0.00" format and is
                ' written without Val.
                xlWorkSheet.Cells(iRow, iCol).numberformat = "0.00"
                xlWorkSheet.Cells(iRow, iCol).Value = dr("cnt")
                iCol = iCol + 1
                xlWorkSheet.Cells(iRow, iCol).numberformat = "0.00"
                xlWorkSheet.Cells(iRow, iCol).Value = Val(dr("Qty"))

                iCol = iCol + 1
                xlWorkSheet.Cells(iRow, iCol).numberformat = "0.00"
                xlWorkSheet.Cells(iRow, iCol).Value = Val(dr("balance"))
                iCol = iCol + 1
                xlWorkSheet.Cells(iRow, iCol).numberformat = "@"
                ' Appending String.Empty turns a DBNull unit into an empty string before it is
                ' written.
                xlWorkSheet.Cells(iRow, iCol).Value = dr("unit") & String.Empty

            Next
            xlWorkSheet.Columns.AutoFit()
            iRow = iRow + 1
            iCol = 0
            iCol = iCol + 1
            xlWorkSheet.Cells(iRow, 6).MergeCells = True
            xlWorkSheet.Cells(iRow, iCol).FONT.Name = "Courier New"
            xlWorkSheet.Cells(iRow, iCol).Value = "Our software: WelsaVel 555-0134"

            SharedExport.FormatRow(iRow, iCol, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.SubHeading, Color.Red, Color.White, 0)

            SharedExport.FormatRow(iRow, iCol, xlWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.White, 0)


            xlWorkBook.SaveAs(args._filename)
            xlWorkBook.Close()
            xlApp.Quit()

            releaseObject(xlApp)
            releaseObject(xlWorkBook)
            releaseObject(xlWorkSheet)
        Catch ex As Exception
            ' Rethrowing sets e.Error, so SlowMovingItemExport_RunWorkerCompleted exits without a
            ' toast.
            MsgBox(ex.ToString())
            Throw
        Finally
            xlApp = Nothing
            xlWorkBook = Nothing
            xlWorkSheet = Nothing
            iCol = 0
            iRow = 0
        End Try

    End Sub

    Public Sub SlowMovingItemExport_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        If e.Error IsNot Nothing Then Exit Sub
        ' Same toast as the non-moving export, built from myFilename and myMsg.
        Dim obj As New Module5.Toast_Notification("Your Excel File is Ready", "Exporting data to excel file is finish." & vbNewLine & "File is saved at " & vbNewLine & myFilename, myFilename, myMsg)
    End Sub
    ''' <summary>
    ''' Starts from the highest items.code plus one, or 0 if the table is empty. If slipno row
    ''' srno=1 has a non-zero codep and a code above 2000, the result becomes codep + 1 instead. For
    ''' example, items top code 57 gives 58, but a slipno row with code 2500 and codep 40 gives 41.
    ''' Whenever that row qualifies, slipno.code is set back to 0.
    ''' </summary>
    Public Function new_ItemCode() As Double
        Dim con2 As OleDbConnection

        con2 = New OleDbConnection
        con2.ConnectionString = CompanyModule.connectionString
        con2.Open()
        new_ItemCode = 0

        Dim query As String
        ' TOP 1 with descending order returns only the largest code.
        query = "Select top 1 code from items ORDER BY CODE DESC"
        Dim da As OleDbDataAdapter = New OleDbDataAdapter(query, con2)
        Dim ds As New DataSet()
        da.Fill(ds, "items")
        If ds.Tables("items").Rows.Count > 0 Then
            ' The late-bound field value is added to 1 and stored in the Double result.
            new_ItemCode = ds.Tables("items").Rows(0).Item("code") + 1
        End If


        Dim dbCommand As New OleDbCommand()
        Dim strmsg As String = String.Empty
        Dim status As String = String.Empty
        Try
            ' If no srno=1 row has codep<>0, neither update runs and the items-based value is
            ' returned.
            query = "Select code, codep from slipno where srno=1 And codep<>0 "
            Dim da1 As OleDbDataAdapter = New OleDbDataAdapter(query, con2)
            Dim ds1 As New DataSet()
            da1.Fill(ds1, "slipno")
            If ds1.Tables("slipno").Rows.Count > 0 Then
                ' Appending String.Empty makes a null code read as 0, which takes the Else branch.
                If Val(ds1.Tables("slipno").Rows(0).Item("code") & String.Empty) > 2000 Then
                    new_ItemCode = Val(ds1.Tables("slipno").Rows(0).Item("codep") & String.Empty) + 1
                    Dim cmd As New OleDbCommand
                    cmd.Connection = con2
                    ' OleDb binds ? parameters by position, so the name "@a" does not matter, only
                    ' the order in which parameters are added.
                    cmd.CommandText = "update slipno Set code=? where srno=1 "
                    cmd.Parameters.AddWithValue("@a", 0)
                    cmd.ExecuteNonQuery()

                Else

                    ' This branch keeps the items-based code but also resets slipno.code to 0, so
                    ' both branches leave code at 0.
                    Dim cmd As New OleDbCommand
                    cmd.Connection = con2
                    cmd.CommandText = "update slipno Set code=? where srno=1 "
                    cmd.Parameters.AddWithValue("@a", 0)
                    cmd.ExecuteNonQuery()
                End If

            End If

        Catch ex As Exception

        End Try
        ' The connection is closed here after both the update path and the ignored-error path.
        con2.Close()
    End Function
End Module
