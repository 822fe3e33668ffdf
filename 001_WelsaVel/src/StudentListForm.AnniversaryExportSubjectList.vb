' Builds the student anniversary list as an Excel sheet, and prepares the subject-list print
' report by joining subject names onto student rows. The anniversary export reads rows from repDt,
' writes a company header, a column-heading row and one row per student, then either shows the
' workbook, writes a PDF, or saves the file and closes Excel. The subject-list report adds name
' columns to myDt and fills them from the subjects table. It then sets the page counters and
' routes to preview, printing, Export_SUBJECTLIST or email depending on the mode string.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Partial Friend Class StudentListForm
    Inherits System.Windows.Forms.Form

#Region "Excel Export"

    ''' <summary>
    ''' Open selects the output: "excel" saves and shows the workbook, "pdf" exports the sheet, and
    ''' any other value saves the .xls file and then ends Excel processes. The wait form stays on
    ''' screen until the method finishes, whether or not an error occurred.
    ''' </summary>
    Public Sub Export_ANNIVERSARIES(ByVal Open As String)
        Dim headChar As String = String.Empty
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()

        Dim excelApp As New Microsoft.Office.Interop.Excel.Application()
        Dim excelWorkbook As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim excelWorksheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim cell As String = String.Empty
        Dim col As Integer = 0
        Dim row As Integer = 1
        ' The hour, minute and second parts keep exports made at different times from sharing a
        ' name; the same base name is used for the .xls path and the PDF path.
        Dim filename As String = "Anniversaries_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & filename & ".xls"
        Dim pdfFileName As String = My.Application.Info.DirectoryPath & "\reports\" & filename
        Dim newFName, tempStr As String : newFName = String.Empty : tempStr = String.Empty
        Try
            Me.Cursor = Cursors.WaitCursor
            excelWorkbook = excelApp.Workbooks.Add(Reflection.Missing.Value)
            excelWorksheet = excelWorkbook.ActiveSheet
            Dim maxCol As Integer = 5
            col = 1 : row = 1
            excelWorksheet.Cells(row, maxCol).MergeCells = True
            excelWorksheet.Cells(row, 2).Value = compname
            FormatRow(row, maxCol, excelWorksheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)
            row += 1
            excelWorksheet.Cells(row, maxCol).MergeCells = True
            excelWorksheet.Cells(row, 2).Value = companyadd
            FormatRow(row, maxCol, excelWorksheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            row += 1
            excelWorksheet.Cells(row, maxCol).MergeCells = True
            excelWorksheet.Cells(row, 2).Value = companyAdd1 & " " & companyAdd2
            FormatRow(row, maxCol, excelWorksheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            row += 1
            excelWorksheet.Cells(row, maxCol).MergeCells = True
            tempStr = "ANNVERSARY OF STUDENT"
            excelWorksheet.Cells(row, 2).Value = tempStr
            FormatRow(row, maxCol, excelWorksheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            ' col is still 1 here, so this range covers only column A and autofits just that
            ' column.
            excelWorksheet.Range(excelWorksheet.Cells(row, col), excelWorksheet.Cells(row, 1)).EntireColumn.AutoFit()
            col = 0 : row += 1
            col += 1 : excelWorksheet.Cells(row, col).Value = "S.NO."
            FormatRow(row, col, excelWorksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            col += 1 : excelWorksheet.Cells(row, col).Value = "STUDENT NAME"
            FormatRow(row, col, excelWorksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            col += 1 : excelWorksheet.Cells(row, col).Value = "D.O.B."
            FormatRow(row, col, excelWorksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            col += 1 : excelWorksheet.Cells(row, col).Value = "MOBILE"
            FormatRow(row, col, excelWorksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            col += 1 : excelWorksheet.Cells(row, col).Value = "F.MOBILE"
            FormatRow(row, col, excelWorksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            Dim SNo As Integer = 1
            ' Each repDt row gives one sheet row, with a serial number starting at 1 that follows
            ' the table order.
            For Each rDr As DataRow In repDt.Rows
                headChar = SNo
                row += 1 : col = 1 : excelWorksheet.Cells(row, col).Value = headChar
                headChar = rDr("sname")
                col += 1 : excelWorksheet.Cells(row, col).Value = headChar
                ' An unparsable or empty dob leaves the cell blank instead of raising a conversion
                ' error.
                If IsDate(rDr("dob")) Then headChar = Format(Convert.ToDateTime(rDr("dob")), "dd-MMM-yyyy") Else headChar = ""
                col += 1 : excelWorksheet.Cells(row, col).Value = headChar
                headChar = rDr("mobile")
                col += 1 : excelWorksheet.Cells(row, col).Value = headChar
                headChar = rDr("fmobile")
                col += 1 : excelWorksheet.Cells(row, col).Value = headChar
                SNo += 1
            Next
            row += 1 : col = 0
            col += 1
            col += 1
            col += 1
            ' Autofitting after the data rows sizes every column to its longest value, including
            ' student names and mobile numbers.
            excelWorksheet.Columns.AutoFit()
            ' This leaves blank rows between the last student and the footer line.
            row += 3 : col = 0
            col += 1
            excelWorksheet.Cells(row, 1).FONT.Name = "Courier New"
            excelWorksheet.Cells(row, 1).Value = "Our software: Northwind 0000000000"
            FormatRow_Merge(row, 1, excelWorksheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            If Open = "excel" Then
                excelWorkbook.SaveAs(ExcelFilename)
                excelApp.Visible = True
            ElseIf Open = "pdf" Then
                ' Pages 1 to 10 of this worksheet are exported at minimum quality, and the final
                ' True opens the PDF once it is written.
                excelWorksheet.ExportAsFixedFormat(Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, pdfFileName, Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else
                excelWorkbook.SaveAs(ExcelFilename)
                ' The match is by process name only, so every running process named EXCEL is
                ' ended, not just the instance created above.
                Dim processes As Process() = Process.GetProcesses()
                For Each p As Process In processes
                    If p.ProcessName = "EXCEL" Then
                        p.Kill()
                    End If
                Next
            End If
            ' These release calls run only on the success path; the Finally block only drops the
            ' references.
            releaseObject(excelApp) : releaseObject(excelWorkbook) : releaseObject(excelWorksheet)
        Catch ex As Exception
            ' The full exception text is shown, and execution then continues to close the wait
            ' forms.
            MsgBox(ex.ToString)
        Finally
            excelApp = Nothing : excelWorkbook = Nothing : excelWorksheet = Nothing : col = 0 : row = 0
            Me.Cursor = Cursors.Default
        End Try
        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub

#End Region

#Region "EXCEL REPORTS"

#End Region

#Region "PRINT REPORT"

#Region "Common Variables"
    ''' <summary>
    ''' pp is the output mode: "view", "print", or a value passed on to Export_SUBJECTLIST, where
    ''' "email" also sends mail afterwards.
    ''' </summary>
    Public Sub Report_LEDGER_SUBJECTLIST(ByVal pp As String)
        Dim PrintDOC As New PrintDocument
        Dim heading As String = String.Empty
        ' The page handler is attached before any output path, so both preview and printing render
        ' through it.
        AddHandler PrintDOC.PrintPage, AddressOf report_LEDGER_SUBJECTLIST_Print
        rowPerPage = 45
        ' subName1 to subName12 pair with sub1 to sub12. DataTable rejects a duplicate column
        ' name, so myDt must not already have these columns.
        myDt.Columns.Add("subName1")
        myDt.Columns.Add("subName2")
        myDt.Columns.Add("subName3")
        myDt.Columns.Add("subName4")
        myDt.Columns.Add("subName5")
        myDt.Columns.Add("subName6")
        myDt.Columns.Add("subName7")
        myDt.Columns.Add("subName8")
        myDt.Columns.Add("subName9")
        myDt.Columns.Add("subName10")
        myDt.Columns.Add("subName11")
        myDt.Columns.Add("subName12")
        ''get subject partialname from id
        '=======================================================================================

        'GETTING SUBJECT LIST
        '---------------------------

        Dim FTR_conn As New OleDbConnection
        FTR_conn.ConnectionString = CompanyModule.connectionString
        FTR_conn.Open()
        Dim FTR_comm As New OleDbCommand
        FTR_comm.Connection = FTR_conn
        ' The whole subjects table is loaded once and searched in memory for every student,
        ' instead of querying each subject id separately.
        FTR_comm.CommandText = "select * from subjects"
        Dim Ftr_dt As New DataTable
        Dim Ftr_da As New OleDbDataAdapter(FTR_comm)
        Ftr_da.Fill(Ftr_dt)
        FTR_conn.Close()

        For Each rDr As DataRow In myDt.Rows
            For I As Integer = 1 To 12
                ' Appending String.Empty turns a DBNull into an empty string, so null and blank
                ' subject ids are both skipped.
                If Trim(rDr("sub" & I) & String.Empty).Length > 0 Then
                    Dim reSultDR() As DataRow
                    ' The id value is placed into the filter text as it is, for example "id=7 ".
                    ' If several rows match, the last one wins; if none match, subNameN stays
                    ' empty.
                    reSultDR = Ftr_dt.Select("id=" & rDr("sub" & I) & " ")
                    For Each foundDR As DataRow In reSultDR
                        rDr("subName" & I) = foundDR("subject")
                    Next
                End If
            Next
        Next
        '--------------------------------------------

        totalPage = ((myDt.Rows.Count * 4) / rowPerPage)
        If (totalPage * rowPerPage) < myDt.Rows.Count Then totalPage += 1
        ' The counters are reset before the document is handed to preview or printing, so
        ' rendering starts at the first row and page.
        curRow = 1 : curPage = 1
        If myDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' The form stays disabled while the preview is open; PrintPriviewForm receives
                ' this form and the grid through FromForm and FromFormFocus.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = PrintDOC
            ElseIf pp = "print" Then
                PrintDOC.Print()
            Else
                Export_SUBJECTLIST(pp)
                If pp = "email" Then
                    Email_send()
                End If
            End If
        Else
            ' An empty myDt ends the method after the subject columns have already been added. The
            ' form is re-enabled and focus goes back to the grid.
            MsgBox("No record found", 0)
            Me.Enabled = True : DGV.Focus()
            Exit Sub
        End If
    End Sub
#End Region
#End Region
End Class
