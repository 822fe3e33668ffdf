' Exports the due EMI summary held in the form's dt table to a new Excel workbook, using the three
' handlers of a BackgroundWorker. DoWork reads the option text boxes through Invoke and writes
' four merged title rows and a header row. It then walks dt, where each "main" row opens a new
' sheet row and the following "sub", "add" and "rec" rows fill further columns of that same row.
' ProgressChanged moves the wait form's bar from the percentages DoWork reports.
' RunWorkerCompleted restores the form and opens ExcelFilename once DoWork has saved it there.
Imports Microsoft.Office.Interop

Partial Public Class LoanDueEmiSummaryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on the worker thread, so every control read or cursor change goes through Me.Invoke.
    ''' The sheet row index i and the column index col are shared by all the writing steps below.
    ''' </summary>
    Public Sub Report_ExportEMISummary_Number_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        Dim ExcelApp As Excel.Application = New Excel.Application
        Dim ExcelBook As Excel.Workbook = Nothing
        Dim ExcelSheet As Excel.Worksheet = Nothing
        Dim col As Integer = 0
        Dim i As Integer = 1
        Dim Message As String = String.Empty
        Try
            ' Invoke runs each lambda on the UI thread and returns the text box value, so DoWork
            ' works from plain strings captured once. A value counts as switched on only when it
            ' is exactly "YES".
            Dim addressText As String = CStr(Me.Invoke(New Func(Of String)(Function() txtAddress.Text)))
            Dim lastRecText As String = CStr(Me.Invoke(New Func(Of String)(Function() txtLastRec.Text)))
            Dim dateToText As String = CStr(Me.Invoke(New Func(Of String)(Function() txtDateTo.Text)))
            ' The width of the title band: 16 fixed columns, plus 8 when the address columns are
            ' on and 2 for the last receipt. For example, both set to "YES" gives 26 and only
            ' lastRec gives 18.
            Dim fullColCount As Integer = 16
            If addressText = "YES" Then fullColCount = fullColCount + 8
            If lastRecText = "YES" Then fullColCount = fullColCount + 2
            Me.Invoke(New Action(Sub() Me.Cursor = Cursors.WaitCursor))
            ExcelBook = ExcelApp.Workbooks.Add
            ExcelSheet = ExcelBook.ActiveSheet
            col = 1
            i = 1
            ' Each title row writes its text into column 2 and passes fullColCount to FormatRow,
            ' so the band widens along with the optional columns.
            ExcelSheet.Cells(i, fullColCount).MergeCells = True
            ExcelSheet.Cells(i, 2).Value = CompanyModule.compname
            SharedExport.FormatRow(i, fullColCount, ExcelSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 8)

            i = i + 1
            ExcelSheet.Cells(i, fullColCount).MergeCells = True
            ExcelSheet.Cells(i, 2).Value = CompanyModule.companyadd
            SharedExport.FormatRow(i, fullColCount, ExcelSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            i = i + 1
            ExcelSheet.Cells(i, fullColCount).MergeCells = True
            ExcelSheet.Cells(i, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            SharedExport.FormatRow(i, fullColCount, ExcelSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            i = i + 1
            ExcelSheet.Cells(i, fullColCount).MergeCells = True
            ExcelSheet.Cells(i, 2).Value = "Due Emi Summary As On " & dateToText
            SharedExport.FormatRow(i, fullColCount, ExcelSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' col is still 1 here, so the range covers only column 1 and only that column is
            ' auto-fitted at this point.
            ExcelSheet.Range(ExcelSheet.Cells(i, col), ExcelSheet.Cells(i, 1)).EntireColumn.AutoFit()
            col = 0

            ' Header row. Columns 1 to 16 have fixed positions that the "main" and "sub" writes
            ' below rely on, so relabelling or reordering one here means changing the matching
            ' data write.
            i = i + 1
            col = 1
            ExcelSheet.Cells(i, col).Value = "Name"
            SharedExport.FormatRow(i, col, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            col = 2
            ExcelSheet.Cells(i, col).Value = "City"
            SharedExport.FormatRow(i, col, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            col = 3
            ExcelSheet.Cells(i, col).Value = "Area"
            SharedExport.FormatRow(i, col, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            col = 4
            ExcelSheet.Cells(i, col).Value = "Date"
            SharedExport.FormatRow(i, col, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)

            col = 5
            ExcelSheet.Cells(i, col).Value = "File No."
            SharedExport.FormatRow(i, col, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)

            col = 6
            ExcelSheet.Cells(i, col).Value = "Emi Amount"
            SharedExport.FormatRow(i, col, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            col = 7
            ExcelSheet.Cells(i, col).Value = "Total Emi"
            SharedExport.FormatRow(i, col, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            col = 8
            ExcelSheet.Cells(i, col).Value = "Due Emi"
            SharedExport.FormatRow(i, col, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            col = 9
            ExcelSheet.Cells(i, col).Value = "Due Emi Amount"
            SharedExport.FormatRow(i, col, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            col = 10
            ExcelSheet.Cells(i, col).Value = "Over Due Emi"
            SharedExport.FormatRow(i, col, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            col = 11
            ExcelSheet.Cells(i, col).Value = "Over Due Emi Amount"
            SharedExport.FormatRow(i, col, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            col = 12
            ExcelSheet.Cells(i, col).Value = "Received Emi"
            SharedExport.FormatRow(i, col, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            col = 13
            ExcelSheet.Cells(i, col).Value = "Mobile"
            SharedExport.FormatRow(i, col, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            col = 14
            ExcelSheet.Cells(i, col).Value = "Office Phone"
            SharedExport.FormatRow(i, col, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            col = 15
            ExcelSheet.Cells(i, col).Value = "Phone 1"
            SharedExport.FormatRow(i, col, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            col = 16
            ExcelSheet.Cells(i, col).Value = "Phone 2"
            SharedExport.FormatRow(i, col, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            ' The optional headers continue from column 16 and take columns 17 to 24, the same
            ' positions the "add" rows write to.
            If addressText = "YES" Then
                col = col + 1
                ExcelSheet.Cells(i, col).Value = "Address 1"
                SharedExport.FormatRow(i, col, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

                col = col + 1
                ExcelSheet.Cells(i, col).Value = "Address 2"
                SharedExport.FormatRow(i, col, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

                col = col + 1
                ExcelSheet.Cells(i, col).Value = "Make"
                SharedExport.FormatRow(i, col, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

                col = col + 1
                ExcelSheet.Cells(i, col).Value = "Model"
                SharedExport.FormatRow(i, col, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

                col = col + 1
                ExcelSheet.Cells(i, col).Value = "Vehicle No."
                SharedExport.FormatRow(i, col, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

                col = col + 1
                ExcelSheet.Cells(i, col).Value = "Gauranter Name"
                SharedExport.FormatRow(i, col, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

                col = col + 1
                ExcelSheet.Cells(i, col).Value = "G. Mobile"
                SharedExport.FormatRow(i, col, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

                col = col + 1
                ExcelSheet.Cells(i, col).Value = "G. Phone"
                SharedExport.FormatRow(i, col, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            End If

            ' These headers follow whatever col reached: 25 and 26 after the address block,
            ' otherwise 17 and 18. This matches the start column chosen for "rec" rows.
            If lastRecText = "YES" Then
                col = col + 1
                ExcelSheet.Cells(i, col).Value = "Last Rec Date"
                SharedExport.FormatRow(i, col, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

                col = col + 1
                ExcelSheet.Cells(i, col).Value = "Last Rec Amount"
                SharedExport.FormatRow(i, col, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            End If
            ' count is a Double so that count / dt.Rows.Count divides in floating point. It is
            ' reported before it is incremented, so 4 rows report 0, 25, 50 and 75.
            Dim count As Double = 0
            ' Only a "main" row advances i, so every "sub", "add" or "rec" row is written onto the
            ' sheet row of the most recent "main" row. The order of rows in dt therefore decides
            ' the layout.
            For Each dr As DataRow In dt.Rows
                If dr("row") = "main" Then
                    i = i + 1
                    col = 0

                    col = 1
                    ' Concatenating String.Empty makes the cell value a string instead of the raw
                    ' field object.
                    ExcelSheet.Cells(i, col).Value = dr("lname") & String.Empty

                    col = 2
                    ExcelSheet.Cells(i, col).Value = dr("city") & String.Empty

                    col = 3
                    ExcelSheet.Cells(i, col).Value = dr("area") & String.Empty

                    ' Columns 4 to 12 are left empty here; the "sub" rows for this entry fill
                    ' them.
                    col = 13
                    ExcelSheet.Cells(i, col).Value = dr("phmob") & String.Empty

                    col = 14
                    ExcelSheet.Cells(i, col).Value = dr("phoff") & String.Empty

                    col = 15
                    ExcelSheet.Cells(i, col).Value = dr("phpho1") & String.Empty

                    col = 16
                    ExcelSheet.Cells(i, col).Value = dr("phpho2") & String.Empty


                ElseIf dr("row") = "sub" Then
                    ' Fills columns 4 to 12 in header order; "balance" lands under "Due Emi
                    ' Amount". The date is written as dd-MMM-yyyy text, and a value
                    ' Convert.ToDateTime cannot read raises an exception that ends the export in
                    ' the Catch block.
                    col = 4
                    ExcelSheet.Cells(i, col).Value = Format(Convert.ToDateTime(dr("Ddate")), "dd-MMM-yyyy")

                    col = col + 1
                    ' The amount and count fields are assigned without string concatenation, so
                    ' Excel receives the field's own value type.
                    ExcelSheet.Cells(i, col).Value = dr("vcn")

                    col = col + 1
                    ExcelSheet.Cells(i, col).Value = dr("emiAmount")

                    col = col + 1
                    ExcelSheet.Cells(i, col).Value = dr("totalEmi")

                    col = col + 1
                    ExcelSheet.Cells(i, col).Value = dr("dueEmi")

                    col = col + 1
                    ExcelSheet.Cells(i, col).Value = dr("balance")

                    col = col + 1
                    ExcelSheet.Cells(i, col).Value = dr("overDueEmi")

                    col = col + 1
                    ExcelSheet.Cells(i, col).Value = dr("overDueEmiAmount")

                    col = col + 1
                    ExcelSheet.Cells(i, col).Value = dr("recEmi")

                ElseIf dr("row") = "add" Then
                    ' Starts at column 17, the first column after the fixed sixteen, so the eight
                    ' values line up with the "Address 1" through "G. Phone" headers.
                    col = 17
                    ExcelSheet.Cells(i, col).Value = dr("lname")

                    col = col + 1
                    ExcelSheet.Cells(i, col).Value = dr("add")

                    col = col + 1
                    ExcelSheet.Cells(i, col).Value = dr("make")

                    col = col + 1
                    ExcelSheet.Cells(i, col).Value = dr("model")

                    col = col + 1
                    ExcelSheet.Cells(i, col).Value = dr("vehicleno")

                    col = col + 1
                    ExcelSheet.Cells(i, col).Value = dr("gaurnter")

                    col = col + 1
                    ExcelSheet.Cells(i, col).Value = dr("gphmob")

                    col = col + 1
                    ExcelSheet.Cells(i, col).Value = dr("gphoff")

                ElseIf dr("row") = "rec" Then
                    ' The receipt pair goes after the address block when it is present. For
                    ' example, with address "YES" the date and amount go to columns 25 and 26;
                    ' otherwise they go to 17 and 18.
                    If addressText = "YES" Then
                        col = 25
                    Else
                        col = 17
                    End If
                    ExcelSheet.Cells(i, col).Value = Format(Convert.ToDateTime(dr("ddate")), "dd-MMM-yyyy")

                    col = col + 1
                    ExcelSheet.Cells(i, col).Value = dr("emiAmount")
                End If
                ' Math.Round returns a Double, which is narrowed to an Integer for ReportProgress.
                ' The value rises from 0 toward 100 but stays below it.
                myBg.ReportProgress(Math.Round((count / dt.Rows.Count * 100), 0))
                count = count + 1
            Next
            ' Auto-fits every used column once all rows are written.
            ExcelSheet.Columns.AutoFit()
            ' The save must come before Excel is quit below.
            ExcelBook.SaveAs(ExcelFilename)
            ' Excel is quit before the COM references are passed to releaseObject, and only after
            ' the workbook has been saved.
            ExcelApp.Quit()
            releaseObject(ExcelApp)
            releaseObject(ExcelBook)
            releaseObject(ExcelSheet)
            ' A non-null Result is what RunWorkerCompleted checks before it opens the file.
            e.Result = True
        Catch ex As Exception
            ' The exception is caught here, so the worker finishes with no Error and a null
            ' Result. The unsaved workbook is then closed with False so that Excel does not keep
            ' it open.
            MsgBox(ex.ToString)
            If ExcelBook IsNot Nothing Then ExcelBook.Close(False)
            ' ExcelApp was created before the Try block, so it is always set here.
            ExcelApp.Quit()
            releaseObject(ExcelSheet)
            releaseObject(ExcelBook)
            releaseObject(ExcelApp)
        Finally
            ' Runs on both the success path and the failure path. The cursor reset is marshalled
            ' to the UI thread like the earlier cursor change.
            ExcelApp = Nothing
            ExcelBook = Nothing
            ExcelSheet = Nothing
            col = 0
            i = 0
            Me.Invoke(New Action(Sub() Me.Cursor = System.Windows.Forms.Cursors.Default))
        End Try
    End Sub
    ''' <summary>
    ''' Closes the wait forms and re-enables the form and buttons once DoWork has returned, whether
    ''' or not the export succeeded; the saved file is opened only when it did.
    ''' </summary>
    Public Sub Report_ExportEMISummary_Number_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Enabled = True
        panelButton.Enabled = True
        DGV.Focus()
        ' Process.Start opens the saved workbook with the application associated with its file
        ' type.
        If e.Error Is Nothing AndAlso e.Result IsNot Nothing Then System.Diagnostics.Process.Start(ExcelFilename)
    End Sub
    Public Sub Report_ExportEMISummary_Number_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs)
        ' Receives the rounded percentages reported per dt row, from 0 for the first row up to
        ' just under 100.
        pleasewaitform.pgBar.Value = e.ProgressPercentage
    End Sub
End Class
