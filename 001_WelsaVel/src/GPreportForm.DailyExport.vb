' Builds a daily register report from the form's grid in a new Excel workbook, then saves it,
' exports it as PDF, or discards it. The run picks an unused numbered file name under the reports
' folder and writes the heading, column titles, grid rows, totals and footer row by row, with a
' single row counter carrying the position forward. The Excel process list is captured before
' Excel starts so the discard path can tell which process belongs to this run.
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class GPreportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the grid to a new workbook: rows 1 to 4 hold the heading, row 5 the column titles,
    ''' then one row per grid row, a totals row and a footer. Open "excel" saves the workbook and
    ''' shows Excel, "pdf" exports the sheet, and any other value ends the EXCEL process it started.
    ''' </summary>
    Sub ReportExport_Daily(ByVal Open As String)
        ' The EXCEL processes already running, so that the last branch below ends only the one
        ' started here.
        Dim excelBefore As Process() = System.Diagnostics.Process.GetProcessesByName("EXCEL")
        ' Created after the process snapshot, so the EXCEL process it starts is not in
        ' excelBefore.
        Dim objExcel As New Excel.Application
        Dim objBook As Excel.Workbook = Nothing
        Dim objSheet As Excel.Worksheet = Nothing
        Dim col As Integer = 0
        Dim row As Integer = 1
        Dim I As Integer = 0
        Dim Fname As String
        For Each foundFile As String In My.Computer.FileSystem.GetFiles(My.Application.Info.DirectoryPath & "\reports", FileIO.SearchOption.SearchAllSubDirectories, meLoadAs & "register_*.xls")
            If Trim(UCase(foundFile)) = UCase(My.Application.Info.DirectoryPath & "\REPORTS\" & meLoadAs & "register_" & I & ".XLS") Then
                I = I + 1
            End If
        Next
        ' Skips every number already used by either an .xls or a .pdf. For example, with
        ' register_0.xls and register_1.pdf present, the loop above gives I = 1 and this loop
        ' moves on to I = 2.
        Do While My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\reports\" & meLoadAs & "register_" & I & ".xls") OrElse My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\reports\" & meLoadAs & "register_" & I & ".pdf") : I += 1 : Loop
        Fname = My.Application.Info.DirectoryPath & "\reports\" & meLoadAs & "register_" & I & ".xls"
        ' Same number as Fname but without an extension; the PDF export below uses it.
        Dim Fname1 As String = My.Application.Info.DirectoryPath & "\reports\" & meLoadAs & "register_" & I
        Dim Heading As String = String.Empty

        Try

            Cursor = Cursors.WaitCursor

            objBook = objExcel.Workbooks.Add
            objSheet = objBook.ActiveSheet
            ' Cuts the name to 30 characters to stay within Excel's 31-character sheet name limit.
            objSheet.Name = Strings.Left(meLoadAs, 30)
            col = 1
            row = 1

            objSheet.Cells(row, 5).MergeCells = True
            ' The text goes in column 2 of each of the four heading rows, while the merge flag is
            ' set on column 5.
            objSheet.Cells(row, 2).Value = compname
            SharedExport.FormatRow(row, 5, objSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 8)
            row = row + 1
            objSheet.Cells(row, 5).MergeCells = True
            objSheet.Cells(row, 2).Value = companyadd
            SharedExport.FormatRow(row, 5, objSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            row = row + 1

            objSheet.Cells(row, 5).MergeCells = True
            objSheet.Cells(row, 2).Value = companyAdd1 & " " & companyAdd2
            SharedExport.FormatRow(row, 5, objSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            row = row + 1
            objSheet.Cells(row, 5).MergeCells = True
            objSheet.Cells(row, 2).Value = StrConv(meLoadAs, vbProperCase) & " Register Daily"
            SharedExport.FormatRow(row, 5, objSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' The range runs from (row, 1) to (row, 1), so only column 1 is auto-fitted here.
            objSheet.Range(objSheet.Cells(row, col), objSheet.Cells(row, 1)).EntireColumn.AutoFit()
            ' Resetting col to 0 and adding 1 puts each new row's first value in column 1; this
            ' pattern repeats for the grid rows and the totals row.
            col = 0
            row = row + 1
            col = col + 1
            objSheet.Cells(row, col).Value = "Date"
            SharedExport.FormatRow(row, col, objSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            col = col + 1
            objSheet.Cells(row, col).Value = "Debit"
            SharedExport.FormatRow(row, col, objSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            col = col + 1
            objSheet.Cells(row, col).Value = "Credit"
            SharedExport.FormatRow(row, col, objSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            col = col + 1
            objSheet.Cells(row, col).Value = "Daily"
            SharedExport.FormatRow(row, col, objSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            col = col + 1
            objSheet.Cells(row, col).Value = "Balance"
            SharedExport.FormatRow(row, col, objSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)



            ' The column titles sit on row 5, so grid row k lands on sheet row 6 + k.
            For k As Integer = 0 To DGV.Rows.Count - 1
                row = row + 1
                col = 0
                col = col + 1
                ' "@" stores the value as text, so Excel keeps the date exactly as the grid shows
                ' it.
                objSheet.Cells(row, col).NumberFormat = "@"
                objSheet.Cells(row, col).Value = DGV("month", k).Value
                SharedExport.FormatRow(row, col, objSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.Ledger, Color.Black, Color.White, 0)
                col = col + 1
                objSheet.Cells(row, col).NumberFormat = "#.00"
                objSheet.Cells(row, col).Value = DGV("debit", k).Value
                SharedExport.FormatRow(row, col, objSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                col = col + 1
                objSheet.Cells(row, col).NumberFormat = "#.00"
                objSheet.Cells(row, col).Value = DGV("credit", k).Value
                SharedExport.FormatRow(row, col, objSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                col = col + 1
                ' The daily and balance columns also use "@", so they are kept as text, unlike
                ' debit and credit.
                objSheet.Cells(row, col).NumberFormat = "@"
                objSheet.Cells(row, col).Value = DGV("monthly", k).Value
                SharedExport.FormatRow(row, col, objSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                col = col + 1
                objSheet.Cells(row, col).NumberFormat = "@"
                objSheet.Cells(row, col).Value = DGV("balance", k).Value
                SharedExport.FormatRow(row, col, objSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
            Next

            col = 0

            ' With N grid rows, the totals row is row 6 + N.
            row = row + 1
            col = col + 1
            objSheet.Cells(row, col).Value = "Totals"
            SharedExport.FormatRow(row, col, objSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            ' The totals come from the form's label text rather than from sums over the written
            ' cells.
            objSheet.Cells(row, col).Value = lblTotAmount.Text
            objSheet.Cells(row, col).NumberFormat = "#.00"
            SharedExport.FormatRow(row, col, objSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            col = col + 1
            objSheet.Cells(row, col).Value = lblTotCOST.Text
            objSheet.Cells(row, col).NumberFormat = "#.00"
            SharedExport.FormatRow(row, col, objSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            objSheet.Cells(row, col).Value = lblTotGP.Text
            objSheet.Cells(row, col).NumberFormat = "#.00"
            SharedExport.FormatRow(row, col, objSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            col = col + 1
            objSheet.Cells(row, col).Value = "-"
            SharedExport.FormatRow(row, col, objSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)


            ' Runs before the footer is written, so the footer text does not affect column widths.
            objSheet.Columns.AutoFit()

            ' Leaves two blank rows. With 3 grid rows, the totals are on row 9 and the footer is
            ' on row 12.
            row = row + 3
            col = 0

            col = col + 1
            ' The footer text and font are set on the column 6 cell, and FormatRow_Merge receives
            ' columns 1 and 6.
            objSheet.Cells(row, 6).MergeCells = True
            objSheet.Cells(row, 6).FONT.Name = "Courier New"
            objSheet.Cells(row, 6).Value = "Our software: Waves 01234567890"
            SharedExport.FormatRow_Merge(row, 1, objSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White, 0, 6)

            If Open = "excel" Then
                ' The workbook is saved only on this path; Excel stays open and visible for the
                ' user.
                objBook.SaveAs(Fname)
                objExcel.Visible = True
            ElseIf Open = "pdf" Then
                ' Arguments in order: PDF type, minimum quality, document properties included,
                ' print areas ignored, pages 1 to 10, and the PDF opened after publishing. The
                ' workbook is then closed without saving, so no .xls is written.
                objSheet.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, Fname1, Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
                objBook.Close(False)
                objExcel.Quit()
            Else
                ' Ends the EXCEL process started here; any Excel the user opened before stays.
                For Each p As Process In System.Diagnostics.Process.GetProcesses
                    If p.ProcessName = "EXCEL" AndAlso Not excelBefore.Any(Function(b) b.Id = p.Id) Then
                        p.Kill()
                    End If
                Next

            End If

            ' Reached on all three paths, including after Quit, as long as no exception was
            ' raised.
            releaseObject(objExcel)
            releaseObject(objBook)
            releaseObject(objSheet)

        Catch theException As Exception
            ' An error skips the release calls above, shows the full exception text, then closes
            ' the workbook and quits Excel.
            MsgBox(theException.ToString)
            ' objBook is still Nothing if Workbooks.Add failed, so the check prevents a second
            ' error here.
            If objBook IsNot Nothing Then objBook.Close(False)
            objExcel.Quit()
        Finally
            ' Runs on both success and error, so the wait cursor set at the start is always
            ' restored.
            objExcel = Nothing
            objBook = Nothing
            objSheet = Nothing
            col = 0
            row = 0
            Cursor = Cursors.Default
        End Try
    End Sub

End Class
