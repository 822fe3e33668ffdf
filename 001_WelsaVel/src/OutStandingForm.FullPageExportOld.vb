' Builds the outstanding-balance report as a new Excel workbook through Office interop, then acts
' on the Open argument. On "EXCEL" it saves an .xls and shows Excel, and on "pdf" it exports the
' sheet and closes Excel. The single method writes a company banner, a seven-column heading row,
' one sheet row per recognised row of the form's dt table, a closing band and a footer line. Every
' cell is styled through SharedExport.FormatRow. TRow is the running sheet row and col the running
' column, so the order of the writes fixes the layout. Errors are shown in a message box, and the
' workbook is closed without saving.
Partial Class OutStandingForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Open is compared case-sensitively: only "EXCEL" saves and shows the workbook and only "pdf"
    ''' exports, so "excel" or "PDF" falls to the last branch.
    ''' </summary>
    Public Sub ReportExport_FullPage_Old(ByVal Open As String)
        Dim app As New Microsoft.Office.Interop.Excel.Application
        Dim wb As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim ws As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim col As Int32 = 0
        Dim TRow As Int32 = 1
        ' The time parts are not zero-padded, so a run at 9:05:07 ends the name with "_9_5_7", and
        ' two exports in the same second get the same name.
        Dim dstr As String = "OutStanding_" & Format(Now.Date, "dd-MM-yyyy") & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ' SaveAs writes to this .xls path, inside the reports folder under the application
        ' directory.
        Dim fname As String = My.Application.Info.DirectoryPath & "\reports\" & "Ledger_" & dstr & ".xls"
        ' The PDF export takes the same path without an extension.
        Dim fname_without_ext As String = My.Application.Info.DirectoryPath & "\reports\" & "Ledger_" & dstr
        Dim Str As String = String.Empty

        Try
            Me.Cursor = Cursors.WaitCursor
            'TOP HEADER
            wb = app.Workbooks.Add
            ws = wb.ActiveSheet
            ws.Columns("A").ColumnWidth = 10
            ws.Columns("B").ColumnWidth = 20
            ' Column B holds the customer line and invoice numbers, and wrapping makes long values
            ' grow the row height instead of spilling into column C.
            ws.Columns("B").WrapText = True
            ws.Columns("C").ColumnWidth = 14
            ws.Columns("D").ColumnWidth = 14
            ws.Columns("E").ColumnWidth = 14
            ws.Columns("F").ColumnWidth = 14
            ws.Columns("G").ColumnWidth = 7
            col = 1
            TRow = 1
            ' Each banner row writes its text into column 2, then hands column 7 and the Merge
            ' style to FormatRow so the styling covers the width of the seven report columns.
            ws.Cells(TRow, 7).MergeCells = True
            ws.Cells(TRow, 2).Value = CompanyModule.compname
            SharedExport.FormatRow(TRow, 7, ws, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 8)

            TRow += 1
            ws.Cells(TRow, 7).MergeCells = True
            ws.Cells(TRow, 2).Value = CompanyModule.companyadd
            SharedExport.FormatRow(TRow, 7, ws, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            TRow += 1
            ws.Cells(TRow, 7).MergeCells = True
            ws.Cells(TRow, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            SharedExport.FormatRow(TRow, 7, ws, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            TRow += 1
            ws.Cells(TRow, 7).MergeCells = True
            ' The as-on date comes from myLastTransactionDateAccounts rather than from the current
            ' date.
            ws.Cells(TRow, 2).Value = "OutStanding As On " & Format(myLastTransactionDateAccounts, "dd-MMM-yyyy")
            SharedExport.FormatRow(TRow, 7, ws, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            ws.Range(ws.Cells(TRow, col), ws.Cells(TRow, 1)).EntireColumn.AutoFit()

            ' col restarts at 0 and is incremented before each write, so the headings land in
            ' columns 1 to 7, the same columns the data rows fill.
            col = 0
            TRow = TRow + 1
            col += 1
            ws.Cells(TRow, col).Value = "DATE"
            SharedExport.FormatRow(TRow, col, ws, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            col += 1
            ws.Cells(TRow, col).Value = "INVOICE"
            SharedExport.FormatRow(TRow, col, ws, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            col += 1
            ws.Cells(TRow, col).Value = "AMOUNT"
            SharedExport.FormatRow(TRow, col, ws, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            col += 1
            ws.Cells(TRow, col).Value = "RECEIVED"
            SharedExport.FormatRow(TRow, col, ws, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            col += 1
            ws.Cells(TRow, col).Value = "BALANCE"
            SharedExport.FormatRow(TRow, col, ws, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            col += 1
            ws.Cells(TRow, col).Value = "DUE DATE"
            SharedExport.FormatRow(TRow, col, ws, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            col += 1
            ws.Cells(TRow, col).Value = "O/D"
            SharedExport.FormatRow(TRow, col, ws, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)


            ' Each row of dt is dispatched on its "row" column. A value other than main, sub, subi
            ' or total writes nothing and does not advance TRow.
            For Each rw As DataRow In dt.Rows
                If rw("row") = "main" Then  'main customer
                    TRow += 1
                    col = 0
                    col = col + 1
                    ws.Cells(TRow, 7).MergeCells = True
                    ' A main row is a customer heading: name, city and phone joined into one text
                    ' in column 2.
                    ws.Cells(TRow, 2).Value = rw("lname") & " (" & rw("city") & ") Phone: " & rw("phone")
                    SharedExport.FormatRow(TRow, 7, ws, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White, 0)
                ElseIf rw("row") = "sub" Then
                    TRow += 1
                    col = 0
                    col = col + 1
                    ' Setting the text format before writing keeps the "dd-MM-yy" string as text,
                    ' so Excel does not reparse it as a date. A ddate that cannot convert throws
                    ' and lands in the Catch.
                    ws.Cells(TRow, col).NumberFormat = "@"
                    ws.Cells(TRow, col).Value = Format(Convert.ToDateTime(rw("ddate")), "dd-MM-yy")
                    SharedExport.FormatRow(TRow, col, ws, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.Ledger, Color.Black, Color.White, 0)
                    col = col + 1
                    ws.Cells(TRow, col).Value = rw("vcn")
                    SharedExport.FormatRow(TRow, col, ws, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    col = col + 1
                    ' Setting.Deci gives the count of zeros after the point: with Deci = 2 the
                    ' format is "#.00".
                    ws.Cells(TRow, col).NumberFormat = "#." & New String("0", Setting.Deci)
                    ws.Cells(TRow, col).Value = rw("final")
                    SharedExport.FormatRow(TRow, col, ws, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    col = col + 1
                    ws.Cells(TRow, col).NumberFormat = "#." & New String("0", Setting.Deci)
                    ' The received amount is derived rather than read: a final of 1000 with a
                    ' balance of 250 shows 750 under RECEIVED.
                    ws.Cells(TRow, col).Value = rw("final") - rw("balance") 'received
                    SharedExport.FormatRow(TRow, col, ws, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    col = col + 1
                    ws.Cells(TRow, col).NumberFormat = "#." & New String("0", Setting.Deci)
                    ws.Cells(TRow, col).Value = rw("balance")
                    SharedExport.FormatRow(TRow, col, ws, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    col += 1
                    ws.Cells(TRow, col).NumberFormat = "@"
                    ' The due date and overdue days are stored as text, so Excel neither reformats
                    ' nor sums them.
                    ws.Cells(TRow, col).Value = rw("duedate")
                    SharedExport.FormatRow(TRow, col, ws, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    col = col + 1
                    ws.Cells(TRow, col).NumberFormat = "@"
                    ws.Cells(TRow, col).Value = rw("duedays")
                    SharedExport.FormatRow(TRow, col, ws, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                ElseIf rw("row") = "subi" Then
                    TRow += 1
                    col = 0
                    col = col + 1
                    ws.Cells(TRow, col).NumberFormat = "@"
                    ws.Cells(TRow, col).Value = Format(Convert.ToDateTime(rw("ddate")), "dd-MM-yy")
                    SharedExport.FormatRow(TRow, col, ws, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.Ledger, Color.Black, Color.White, 0)
                    col = col + 1
                    ws.Cells(TRow, col).Value = rw("vcn")
                    SharedExport.FormatRow(TRow, col, ws, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    col = col + 1
                    ws.Cells(TRow, col).NumberFormat = "@"
                    ws.Cells(TRow, col).Value = "-"
                    SharedExport.FormatRow(TRow, col, ws, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    col = col + 1
                    ws.Cells(TRow, col).NumberFormat = "#." & New String("0", Setting.Deci)
                    ws.Cells(TRow, col).Value = rw("final")
                    SharedExport.FormatRow(TRow, col, ws, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    col = col + 1
                    ws.Cells(TRow, col).NumberFormat = "@"
                    ws.Cells(TRow, col).Value = "-"
                    SharedExport.FormatRow(TRow, col, ws, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    col += 1
                    ws.Cells(TRow, col).NumberFormat = "@"
                    ws.Cells(TRow, col).Value = rw("duedate")
                    SharedExport.FormatRow(TRow, col, ws, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    col = col + 1
                    ws.Cells(TRow, col).NumberFormat = "@"
                    ws.Cells(TRow, col).Value = rw("duedays")
                    SharedExport.FormatRow(TRow, col, ws, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)

                ElseIf rw("row") = "total" Then
                    TRow += 1
                    ' A total row fills only column 5, placing the customer's balance under
                    ' BALANCE with the columns to its left left empty.
                    col = 5
                    ws.Cells(TRow, col).NumberFormat = "#." & New String("0", Setting.Deci)
                    ws.Cells(TRow, col).Value = rw("balance")
                    SharedExport.FormatRow(TRow, col, ws, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 3)
                End If
            Next

            ' After the loop, one more row gets the heading colours with no values, closing the
            ' table with a band.
            col = 0
            TRow += 1
            col += 1
            SharedExport.FormatRow(TRow, col, ws, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            col += 1
            SharedExport.FormatRow(TRow, col, ws, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            col += 1
            SharedExport.FormatRow(TRow, col, ws, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            col += 1
            SharedExport.FormatRow(TRow, col, ws, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            col += 1
            SharedExport.FormatRow(TRow, col, ws, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            col += 1
            SharedExport.FormatRow(TRow, col, ws, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            col += 1
            SharedExport.FormatRow(TRow, col, ws, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)

            ' Adding 3 leaves two empty rows between the table and the footer.
            TRow += 3
            col = 0
            col += 1
            ws.Cells(TRow, 1).FONT.Name = "Courier New"
            ws.Cells(TRow, 1).Value = "Our software: Waves 555-0100"
            ' The footer text sits in column 1 and is styled through FormatRow_Merge rather than
            ' FormatRow.
            SharedExport.FormatRow_Merge(TRow, 1, ws, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)
            If Open = "EXCEL" Then
                wb.SaveAs(fname)
                ' Excel is shown and left running with the saved workbook open, so the user
                ' continues there.
                app.Visible = True
            ElseIf Open = "pdf" Then
                ' The arguments export every page and open the PDF once it is written;
                ' Excel adds the .pdf extension to fname_without_ext.
                ws.ExportAsFixedFormat(Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, fname_without_ext, Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, , , True)
                ' After the export the workbook is closed without saving and Excel quits, so the
                ' pdf path writes no .xls.
                wb.Close(False)
                app.Quit()
            Else
                Dim p() As System.Diagnostics.Process
                p = System.Diagnostics.Process.GetProcesses
                For Each PrcID As System.Diagnostics.Process In p
                    If PrcID.ProcessName = "EXCEL" Then
                        PrcID.Kill()
                    End If
                Next

            End If

            ' The COM references are handed to releaseObject only when no exception occurred; the
            ' Catch quits Excel instead.
            releaseObject(app)
            releaseObject(wb)
            releaseObject(ws)
        Catch ex As Exception
            ' ex.ToString includes the stack trace, so the user sees the full exception text.
            MsgBox(ex.ToString)
            ' Errors from Close or Quit are swallowed so that cleanup cannot raise a second
            ' exception out of the handler.
            Try
                If wb IsNot Nothing Then wb.Close(False)
                app.Quit()
            Catch
            End Try
        Finally
            ' Finally runs on both the success and error paths and restores the default cursor in
            ' place of the wait cursor.
            app = Nothing
            wb = Nothing
            ws = Nothing
            col = 0
            TRow = 0
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
