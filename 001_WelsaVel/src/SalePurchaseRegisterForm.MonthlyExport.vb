' Builds an Excel report from the monthly rows of the form's grid DGV. It writes company heading
' lines, a row of column headings, one sheet row per grid row, a totals row taken from the total
' labels and a trailer holding myVersion. Every written cell is styled through FormatRow or
' FormatRow_Merge. The Open argument then decides the output: save as .xls and show Excel, export
' the sheet to PDF, or end Excel processes. APPL, ws and WB are passed to releaseObject
' afterwards.
Imports EXCEL = Microsoft.Office.Interop.Excel
Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    Public Sub ReportExport_Monthly(Open As String)
        Dim APPL As New EXCEL.Application
        Dim WB As EXCEL.Workbook = Nothing
        Dim ws As EXCEL.Worksheet = Nothing
        Dim ColumnCnt As Integer = 0
        Dim rowCntr As Integer = 1
        Dim i As Integer = 0
        Dim t1 As Integer = 0
        ' Errors during the file-number search are ignored, so a missing reports folder simply
        ' leaves i at 0.
        On Error Resume Next
        ' i only goes up when the listed file matches the current register_i.xls name, so the
        ' result depends on the order GetFiles returns. For example, register_0.xls followed by
        ' register_1.xls gives i = 2, and the new file is named register_2.
        For Each FileX As String In My.Computer.FileSystem.GetFiles((My.Application.Info.DirectoryPath) & "\reports", Microsoft.VisualBasic.FileIO.SearchOption.SearchAllSubDirectories, meLoadAs & "register_*.xls")
            If UCase(Trim(FileX)) = UCase(My.Application.Info.DirectoryPath & "\REPORTS\" & meLoadAs & "register_" & i & ".XLS") Then
                i = i + 1
            End If
        Next FileX
        Dim filename As String = ""
        filename = My.Application.Info.DirectoryPath & "\reports\" & meLoadAs & "register_" & i & ".xls"
        ' Same path as filename but with no extension; it is only used for the PDF export.
        Dim filenameNew As String = My.Application.Info.DirectoryPath & "\reports\" & meLoadAs & "register_" & i
        Dim strError As String = String.Empty
        ' From here on, any error jumps to myError, which shows the message and skips the output
        ' step.
        On Error GoTo myError
        WB = APPL.Workbooks.Add()
        ws = WB.ActiveSheet
        ' Sheet names are limited in length by Excel, so meLoadAs is cut to its first 30
        ' characters.
        ws.Name = Microsoft.VisualBasic.Left(meLoadAs, 30)
        ColumnCnt = 1
        rowCntr = 1
        ' Each heading line writes its text in column 2 and passes column 5 with StyleExcel.Merge
        ' to FormatRow. Only the first heading line omits the trailing 2 argument.
        ws.Cells(rowCntr, 5).MergeCells = True
        ws.Cells(rowCntr, 2).Value = compname
        FormatRow(rowCntr, 5, ws, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White)
        rowCntr = rowCntr + 1
        ws.Cells(rowCntr, 5).MergeCells = True
        ws.Cells(rowCntr, 2).Value = companyadd
        FormatRow(rowCntr, 5, ws, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
        rowCntr = rowCntr + 1
        ws.Cells(rowCntr, 5).MergeCells = True
        ws.Cells(rowCntr, 2).Value = companyAdd1 & " " & companyAdd2
        FormatRow(rowCntr, 5, ws, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
        rowCntr = rowCntr + 1
        ws.Cells(rowCntr, 5).MergeCells = True
        ws.Cells(rowCntr, 2).Value = StrConv(meLoadAs, VbStrConv.ProperCase) & " Register"

        FormatRow(rowCntr, 5, ws, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
        ' ColumnCnt is 1 at this point, so the range is just column A and only that column is
        ' auto-fitted.
        ws.Range(ws.Cells(rowCntr, ColumnCnt), ws.Cells(rowCntr, 1)).EntireColumn.AutoFit()
        rowCntr = rowCntr + 1

        ws.Cells(rowCntr, 5).MergeCells = True
        ws.Cells(rowCntr, 2).Value = ""


        FormatRow(rowCntr, 5, ws, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
        ws.Range(ws.Cells(rowCntr, ColumnCnt), ws.Cells(rowCntr, 1)).EntireColumn.AutoFit()
        ' ColumnCnt is reset to 0 and incremented before each cell, so the five headings land in
        ' columns 1 to 5.
        ColumnCnt = 0
        rowCntr = rowCntr + 1
        ColumnCnt = ColumnCnt + 1
        ws.Cells(rowCntr, ColumnCnt).Value = "Month"
        FormatRow(rowCntr, ColumnCnt, ws, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

        ColumnCnt = ColumnCnt + 1
        ws.Cells(rowCntr, ColumnCnt).Value = "Debit"
        FormatRow(rowCntr, ColumnCnt, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

        ColumnCnt = ColumnCnt + 1
        ws.Cells(rowCntr, ColumnCnt).Value = "Credit"
        FormatRow(rowCntr, ColumnCnt, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)


        ColumnCnt = ColumnCnt + 1
        ws.Cells(rowCntr, ColumnCnt).Value = "Monthly"
        FormatRow(rowCntr, ColumnCnt, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

        ColumnCnt = ColumnCnt + 1
        ws.Cells(rowCntr, ColumnCnt).Value = "Balance"
        FormatRow(rowCntr, ColumnCnt, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

        ' i is reused here as the grid row index, which is safe because the file number is already
        ' built into filename and filenameNew.
        For i = 0 To DGV.Rows.Count - 1
            rowCntr = rowCntr + 1
            ColumnCnt = 0

            ColumnCnt = ColumnCnt + 1
            ' The text format is set before the value is written, so Excel keeps the month text as
            ' typed instead of converting it.
            ws.Cells(rowCntr, ColumnCnt).NumberFormat = "@" ' formate as text;
            ws.Cells(rowCntr, ColumnCnt).Value = DGV.Item("month", i).Value
            FormatRow(rowCntr, ColumnCnt, ws, StyleExcel.SubHeading, StyleExcel.Ledger, Color.Black, Color.White)

            ColumnCnt = ColumnCnt + 1
            ' Debit and credit are stored as numbers, and "#.00" shows two decimals, e.g. 1234.5
            ' appears as 1234.50.
            ws.Cells(rowCntr, ColumnCnt).NumberFormat = "#.00"
            ws.Cells(rowCntr, ColumnCnt).Value = DGV.Item("debit", i).Value
            FormatRow(rowCntr, ColumnCnt, ws, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White)

            ColumnCnt = ColumnCnt + 1
            ws.Cells(rowCntr, ColumnCnt).NumberFormat = "#.00"
            ws.Cells(rowCntr, ColumnCnt).Value = DGV.Item("credit", i).Value
            FormatRow(rowCntr, ColumnCnt, ws, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White)

            ColumnCnt = ColumnCnt + 1
            ' Monthly and balance are formatted as text, unlike the debit and credit columns.
            ws.Cells(rowCntr, ColumnCnt).NumberFormat = "@" ' formate as text;
            ws.Cells(rowCntr, ColumnCnt).Value = DGV.Item("monthly", i).Value
            FormatRow(rowCntr, ColumnCnt, ws, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White,)

            ColumnCnt = ColumnCnt + 1
            ws.Cells(rowCntr, ColumnCnt).NumberFormat = "@" ' formate as text;
            ws.Cells(rowCntr, ColumnCnt).Value = DGV.Item("balance", i).Value
            FormatRow(rowCntr, ColumnCnt, ws, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White,)

        Next


        ColumnCnt = 0
        rowCntr = rowCntr + 1
        ColumnCnt = ColumnCnt + 1
        ' Totals come straight from the label texts. Here the value is written before the number
        ' format, and the balance column gets "-".
        ws.Cells(rowCntr, ColumnCnt).Value = "Totals"
        FormatRow(rowCntr, ColumnCnt, ws, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

        ColumnCnt = ColumnCnt + 1
        ws.Cells(rowCntr, ColumnCnt).Value = lblTotDebit.Text
        ws.Cells(rowCntr, ColumnCnt).NumberFormat = "#.00"
        FormatRow(rowCntr, ColumnCnt, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

        ColumnCnt = ColumnCnt + 1
        ws.Cells(rowCntr, ColumnCnt).Value = lblTotCredit.Text
        ws.Cells(rowCntr, ColumnCnt).NumberFormat = "#.00"
        FormatRow(rowCntr, ColumnCnt, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

        ColumnCnt = ColumnCnt + 1
        ws.Cells(rowCntr, ColumnCnt).Value = lblTotMonth.Text
        ws.Cells(rowCntr, ColumnCnt).NumberFormat = "#.00"
        FormatRow(rowCntr, ColumnCnt, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

        ColumnCnt = ColumnCnt + 1
        ws.Cells(rowCntr, ColumnCnt).Value = "-"
        FormatRow(rowCntr, ColumnCnt, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)


        ws.Columns.AutoFit()
        ' Adding 3 leaves two empty rows between the totals and the trailer row.
        rowCntr = rowCntr + 3
        ColumnCnt = 0
        ColumnCnt = ColumnCnt + 1
        ws.Cells(rowCntr, 6).MergeCells = True
        ws.Cells(rowCntr, 6).FONT.Name = "Courier New"
        ws.Cells(rowCntr, 6).Value = myVersion
        ' The trailer value sits in column 6 in Courier New, and FormatRow_Merge receives both 1
        ' and 6 as columns.
        FormatRow_Merge(rowCntr, 1, ws, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 6)



        ' Any value of Open other than "excel" or "pdf" kills every running process named EXCEL,
        ' not only the instance created here.
        If Open = "excel" Then
            WB.SaveAs(filename)
            APPL.Visible = True

        ElseIf Open = "pdf" Then
            ' Arguments in order: PDF type, path, minimum quality, include document properties,
            ' ignore print areas, and open the file after publishing. Only ws is exported.
            ws.ExportAsFixedFormat(EXCEL.XlFixedFormatType.xlTypePDF, filenameNew, EXCEL.XlFixedFormatQuality.xlQualityMinimum, True, True, , , True)
        Else
            For Each p As Process In System.Diagnostics.Process.GetProcesses()
                If p.ProcessName = "EXCEL" Then
                    p.Kill()
                End If
            Next
        End If

        ' This runs after all three branches. In the PDF and else branches the workbook was never
        ' saved.
        releaseObject(APPL)
        releaseObject(ws)
        releaseObject(WB)

        Exit Sub
' Shows Err.Description and clears the local variables without calling releaseObject.
myError:
        MsgBox(Err.Description.ToString)
        APPL = Nothing
        WB = Nothing
        ws = Nothing
        ColumnCnt = 0
        rowCntr = 0
    End Sub
End Class
