' Builds a GST R1 summary workbook in Excel from the form's grid and header labels, then either
' shows Excel or saves the file and ends Excel. ReportExport starts an Excel instance through COM
' interop and writes five merged title rows, one heading row, one row per grid row and a footer.
' It styles each cell through FormatRow or FormatRow_Merge. The file name carries the time down to
' the second, so exports made in different seconds get different names.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Partial Public Class TdsTcsForm
    Inherits System.Windows.Forms.Form

#Disable Warning IDE1006 ' Naming Styles
#Enable Warning IDE1006 ' Naming Styles

    ''' <summary>
    ''' Open chooses the finish: "excel" saves and leaves Excel visible, while any other value saves
    ''' and then ends Excel processes.
    ''' </summary>
    Public Sub ReportExport(ByVal Open As String)
        Dim xcelApp As New Application
        Dim xlWorkBook As Workbook = Nothing
        Dim xlWorkSheet As Worksheet = Nothing
        Dim col As Integer = 0
        Dim row As Integer = 1
        ' The parts are the company name after ReplaceSpecialChar and Trim, the year and period
        ' labels, the date, and then hour, minute and second without zero padding, so 9:05:07 ends
        ' the name in "_9_5_7".
        Dim filenam As String = Trim(ReplaceSpecialChar(compname)) & "_" & LblYear.Text & "_" & LblPeriod.Text & "_" & Format(Now.Date, "dd-MM-yyyy") & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ' The file goes in a reports subfolder under the application's directory, with an .xls
        ' extension.
        Dim filname As String = My.Application.Info.DirectoryPath & "\reports\GST_R1_" & filenam & ".xls"
        Dim strFile As String = String.Empty

        Try
            Me.Cursor = Cursors.WaitCursor

            ' ctrlFr is the column whose cell gets MergeCells on each title row, and ctrlTo is the
            ' column argument FormatRow gets for those rows; both are column 8 (H), the last of
            ' the eight report columns.
            Dim ctrlFr As Integer = 8
            Dim ctrlTo As Integer = 8

            xlWorkBook = xcelApp.Workbooks.Add
            xlWorkSheet = xlWorkBook.ActiveSheet

            xlWorkSheet.Columns("A").ColumnWidth = 10
            xlWorkSheet.Columns("B").ColumnWidth = 40
            xlWorkSheet.Columns("B").WrapText = True
            xlWorkSheet.Columns("C").ColumnWidth = 20
            xlWorkSheet.Columns("D").ColumnWidth = 20
            xlWorkSheet.Columns("E").ColumnWidth = 20
            xlWorkSheet.Columns("F").ColumnWidth = 20
            xlWorkSheet.Columns("G").ColumnWidth = 20
            xlWorkSheet.Columns("H").ColumnWidth = 20
            col = 1
            row = 1
            ' Each title row writes its text into column B and then styles the row through
            ' FormatRow with the Merge style.
            xlWorkSheet.Cells(row, ctrlFr).MergeCells = True
            xlWorkSheet.Cells(row, col + 1).Value = compname
            FormatRow(row, ctrlTo, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 8)
            row = row + 1

            xlWorkSheet.Cells(row, ctrlFr).MergeCells = True
            xlWorkSheet.Cells(row, col + 1).Value = companyadd
            FormatRow(row, ctrlTo, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            row = row + 1

            xlWorkSheet.Cells(row, ctrlFr).MergeCells = True
            xlWorkSheet.Cells(row, col + 1).Value = companyAdd1 & " " & companyAdd2
            FormatRow(row, ctrlTo, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            row = row + 1

            xlWorkSheet.Cells(row, ctrlFr).MergeCells = True
            xlWorkSheet.Cells(row, col + 1).Value = LblTitle.Text
            FormatRow(row, ctrlTo, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.DarkGreen, Color.White, 6)
            row = row + 1


            xlWorkSheet.Cells(row, ctrlFr).MergeCells = True
            xlWorkSheet.Cells(row, col + 1).Value = "GSTIN: " & LblGstin.Text & "   Year: " & LblYear.Text & "   Period: " & LblPeriod.Text
            FormatRow(row, ctrlTo, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' This range is just cell (row, 1), so column A is autofitted and its width of 10 set
            ' above is replaced.
            xlWorkSheet.Range(xlWorkSheet.Cells(row, col), xlWorkSheet.Cells(row, 1)).EntireColumn.AutoFit()

            col = 0
            ' After the five title rows, the column headings go on row 6.
            row = row + 1
            col = col + 1

            xlWorkSheet.Cells(row, col).Value = "S.No."
            FormatRow(row, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            col = col + 1

            xlWorkSheet.Cells(row, col).Value = "Section Name"
            FormatRow(row, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            col = col + 1

            ' vbCrLf splits the heading text over two lines inside the cell.
            xlWorkSheet.Cells(row, col).Value = "Number of" & vbCrLf & "Invoice"
            FormatRow(row, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            col = col + 1

            xlWorkSheet.Cells(row, col).Value = "Assesable" & vbCrLf & "Value"
            FormatRow(row, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            col = col + 1

            xlWorkSheet.Cells(row, col).Value = "Integrated" & vbCrLf & "Tax (IGST)"
            FormatRow(row, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            col = col + 1

            xlWorkSheet.Cells(row, col).Value = "Central" & vbCrLf & "Tax (CGST)"
            FormatRow(row, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            col = col + 1

            xlWorkSheet.Cells(row, col).Value = "State/UT" & vbCrLf & "Tax (SGST)"
            FormatRow(row, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            col = col + 1

            xlWorkSheet.Cells(row, col).Value = "Cess"
            FormatRow(row, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            ' Grid row i is written to sheet row 7 + i, so a three-row grid fills rows 7 to 9, and
            ' an empty grid leaves only the headings.
            For i As Integer = 0 To DGV.Rows.Count - 1
                row = row + 1
                col = 0
                col += 1
                ' Cells are read by column name, so a grid without any of these names raises an
                ' exception that ends the export at the Catch.
                xlWorkSheet.Cells(row, col).Value = DGV.Rows(i).Cells("sno").Value
                FormatRow(row, col, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.Ledger, Color.Black, Color.White, 2)
                col += 1
                xlWorkSheet.Cells(row, col).Value = DGV.Rows(i).Cells("descp").Value
                FormatRow(row, col, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 2)
                col += 1
                xlWorkSheet.Cells(row, col).Value = DGV.Rows(i).Cells("nos").Value
                FormatRow(row, col, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.Ledger, Color.Black, Color.White, 2)
                col += 1
                xlWorkSheet.Cells(row, col).Value = DGV.Rows(i).Cells("taxable").Value
                FormatRow(row, col, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 2)
                col += 1
                xlWorkSheet.Cells(row, col).Value = DGV.Rows(i).Cells("igst").Value
                FormatRow(row, col, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 2)
                col += 1
                xlWorkSheet.Cells(row, col).Value = DGV.Rows(i).Cells("cgst").Value
                FormatRow(row, col, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 2)
                col += 1
                xlWorkSheet.Cells(row, col).Value = DGV.Rows(i).Cells("sgst").Value
                FormatRow(row, col, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 2)
                col += 1
                xlWorkSheet.Cells(row, col).Value = DGV.Rows(i).Cells("cess").Value
                FormatRow(row, col, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 2)
            Next
            ' These steps put the footer four rows below the last data row: after data ending on
            ' row 9, row becomes 10 and then 13.
            col = 0
            row = row + 1
            col = col + 1

            row += 3
            col = 0
            col = col + 1

            ' The footer is a fixed text in column A, and FormatRow_Merge styles it.
            xlWorkSheet.Cells(row, 1).FONT.Name = "Arial"
            xlWorkSheet.Cells(row, 1).Value = "Our software: Contoso 01234567890"
            FormatRow_Merge(row, 1, xlWorkSheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            ' SaveAs runs in both branches, so the workbook is written to filname before Excel is
            ' shown or ended.
            If Open = "excel" Then
                xlWorkBook.SaveAs(filname)
                xcelApp.Visible = True
            Else
                xlWorkBook.SaveAs(filname)
                ' Every running process named EXCEL is ended, and the instance started by this
                ' method is among them.
                Dim myProcesses() As Process = Process.GetProcesses()
                Dim myProcess As Process

                For Each myProcess In myProcesses
                    If (myProcess.ProcessName = "EXCEL") Then
                        myProcess.Kill()
                    End If
                Next
            End If

            ' These calls run after either branch; on the "excel" branch the application stays
            ' open for the user.
            releaseObject(xcelApp)
            releaseObject(xlWorkBook)
            releaseObject(xlWorkSheet)

        Catch ex As Exception
            ' On failure the full exception text is shown, and the releaseObject calls above are
            ' skipped.
            MsgBox(ex.ToString)
        Finally
            ' This block runs on success and on failure, clearing the COM references and restoring
            ' the cursor set to WaitCursor at the start.
            xcelApp = Nothing
            xlWorkBook = Nothing
            xlWorkSheet = Nothing
            col = Nothing
            row = Nothing
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
