' Writes the group summary held in prnDt to a new Excel worksheet through COM interop, then saves
' it, shows it or exports it as PDF. It writes seven title rows from company fields, myGroupName
' and the financial year, then a heading row. After that comes one sheet row per group or ledger
' record, with indent, debit and credit, and finally a footer line. It reads prnDt, the decimals
' setting and the company and year fields, and writes the report path to ExcelFilename. Formatting
' of title, heading and footer rows goes through FormatRow and FormatRow_Merge.
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports WelsaVel.SharedExport

Partial Friend Class BalanceSheetForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the group summary sheet from prnDt, then acts on Open: "excel" saves and shows the
    ''' workbook, "pdf" exports the sheet, and any other value saves it and quits the Excel started
    ''' here. Throughout, col holds the sheet row and row holds the sheet column, because Cells
    ''' takes the row index first.
    ''' </summary>
    Sub export_Ledgers(ByVal Open As String)
        ' Each call starts its own Excel instance, and every later branch works only on this
        ' instance.
        Dim xlApp As Excel.Application = New Excel.Application
        Dim xlWorkBook As Excel.Workbook = Nothing
        Dim xlWorkSheet As Excel.Worksheet = Nothing
        Dim row As Int32 = 0
        Dim col As Int32 = 1

        ' The name is stamped down to the second, so two exports in the same second produce the
        ' same path.
        Dim reportBaseName As String = "BalanceSheetVertical_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ' ExcelFilename is declared outside this method, so the path it receives stays readable
        ' after the call.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & reportBaseName & ".xls"
        ' This PDF target carries no extension; ExportAsFixedFormat is given this base name as is.
        Dim ExcelfilenamePDF As String = My.Application.Info.DirectoryPath & "\reports\" & reportBaseName
        Dim RSet As String = String.Empty
        Try
            Me.Cursor = Cursors.WaitCursor

            xlWorkBook = xlApp.Workbooks.Add()
            xlWorkSheet = xlWorkBook.ActiveSheet
            ' Column B holds the particulars, G and H the debit and credit, and C to F sit between
            ' them under empty headings.
            xlWorkSheet.Columns("A").ColumnWidth = 2
            xlWorkSheet.Columns("B").ColumnWidth = 35
            xlWorkSheet.Columns("C").ColumnWidth = 10
            xlWorkSheet.Columns("D").ColumnWidth = 1.5
            xlWorkSheet.Columns("E").ColumnWidth = 10
            xlWorkSheet.Columns("F").ColumnWidth = 1.5
            xlWorkSheet.Columns("G").ColumnWidth = 15
            xlWorkSheet.Columns("H").ColumnWidth = 15
            xlWorkSheet.Columns("G").WrapText = True
            xlWorkSheet.Columns("G").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            xlWorkSheet.Columns("H").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            ' Column 2 (B) is the start column handed to FormatRow_Merge for every title row.
            row = 2
            ' ColLen is the last column, H, passed to FormatRow_Merge as the end of each title
            ' row.
            Dim ColLen As Integer = 8
            'Title Rows
            col = 1
            xlWorkSheet.Cells(col, ColLen).MergeCells = True
            xlWorkSheet.Cells(col, 2).Value = CompanyModule.compname
            FormatRow_Merge(col, row, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.Transparent, 8, ColLen)

            col += 1
            xlWorkSheet.Cells(col, ColLen).MergeCells = True
            xlWorkSheet.Cells(col, 2).Value = CompanyModule.companyadd
            FormatRow_Merge(col, row, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.Transparent, 2, ColLen)

            col += 1
            xlWorkSheet.Cells(col, ColLen).MergeCells = True
            xlWorkSheet.Cells(col, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            FormatRow_Merge(col, row, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.Transparent, 2, ColLen)

            col += 1
            xlWorkSheet.Cells(col, ColLen).MergeCells = True
            xlWorkSheet.Cells(col, 2).Value = myGroupName
            FormatRow_Merge(col, row, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.Transparent, 2, ColLen)

            col += 1
            xlWorkSheet.Cells(col, ColLen).MergeCells = True
            xlWorkSheet.Cells(col, 2).Value = "Group Summary"
            FormatRow_Merge(col, row, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Black, Color.Transparent, 0, ColLen)

            col += 1
            xlWorkSheet.Cells(col, ColLen).MergeCells = True
            xlWorkSheet.Cells(col, 2).Value = ""
            FormatRow_Merge(col, row, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.Transparent, 2, ColLen)

            col += 1
            xlWorkSheet.Cells(col, ColLen).MergeCells = True
            xlWorkSheet.Cells(col, 2).Value = "Financial Year from " & financialyearfrom & " To " & financialyearto
            FormatRow_Merge(col, row, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.Transparent, 2, ColLen)

            ' The heading goes on sheet row 8, the row after the financial-year line; row restarts
            ' at column B.
            row = 0
            col = col + 1
            row = row + 2
            xlWorkSheet.Cells(col, row).Value = "PARTICULARS"
            FormatRow(col, row, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 2)
            row = row + 1

            xlWorkSheet.Cells(col, row).Value = ""
            FormatRow(col, row, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            row = row + 1

            xlWorkSheet.Cells(col, row).Value = ""
            FormatRow(col, row, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            row = row + 1

            xlWorkSheet.Cells(col, row).Value = ""
            FormatRow(col, row, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            row = row + 1

            xlWorkSheet.Cells(col, row).Value = ""
            FormatRow(col, row, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            row = row + 1

            xlWorkSheet.Cells(col, row).Value = "DEBIT"
            FormatRow(col, row, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            row = row + 1

            xlWorkSheet.Cells(col, row).Value = "CREDIT"

            FormatRow(col, row, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)

            ' This skips sheet row 9. The first group then adds one more row, and a main group
            ' adds another, so the first main group lands on row 11.
            col += 1

            For i As Integer = 0 To prnDt.Rows.Count - 1
                Dim Dr As DataRow = prnDt.Rows(i)

                ' Rows whose tp is none of the three handled values are skipped without advancing
                ' col, so they leave no blank line.
                If Dr("tp") = "maingroups" Or Dr("tp") = "groups" Then
                    col += 1
                    row = 0
                    ' Main groups get one extra blank row above them, on top of the single one
                    ' every group gets; ledger rows get none.
                    If Dr("tp") = "maingroups" Then

                        col = col + 1

                    End If
                    row = row + 2
                    ' Text format keeps Excel from reading a name as a number or date.
                    xlWorkSheet.Cells(col, row).NumberFormat = "@"
                    xlWorkSheet.Cells(col, row).Value = Mid(Dr("lname"), 1, 50)
                    xlWorkSheet.Cells(col, row).Font.Name = "Arial"
                    xlWorkSheet.Cells(col, row).Font.Size = 10
                    xlWorkSheet.Cells(col, row).Font.Bold = True

                    ' Moving from column 2 by 5 lands on G (debit), and the next step lands on H
                    ' (credit).
                    row = row + 5
                    xlWorkSheet.Cells(col, row).NumberFormat = "0.00"
                    xlWorkSheet.Cells(col, row).Font.Name = "Arial"
                    xlWorkSheet.Cells(col, row).Font.Size = 10
                    xlWorkSheet.Cells(col, row).Font.Bold = True
                    ' Commas are stripped before Val, which reads the leading number and gives 0
                    ' for an empty string. With Deci = 2, "1,234.5" becomes "1234.50". The cell's
                    ' display format stays "0.00" whatever Deci is.
                    xlWorkSheet.Cells(col, row).Value = Format(Val(Replace(Dr("debit"), ",", "")), "0." & New String("0"c, CInt(setupmodule.Setting.Deci)))
                    row = row + 1
                    xlWorkSheet.Cells(col, row).NumberFormat = "0.00"
                    xlWorkSheet.Cells(col, row).Font.Name = "Arial"
                    xlWorkSheet.Cells(col, row).Font.Size = 10
                    xlWorkSheet.Cells(col, row).Font.Bold = True
                    xlWorkSheet.Cells(col, row).Value = Format(Val(Replace(Dr("credit"), ",", "")), "0." & New String("0"c, CInt(setupmodule.Setting.Deci)))
                ElseIf Dr("tp") = "ledger" Then
                    col = col + 1
                    row = 0
                    row = row + 2
                    xlWorkSheet.Cells(col, row).NumberFormat = "@"
                    ' The number of leading dashes comes from lavel, for example lavel "3" with
                    ' name "Cash" gives "--- Cash". Ledgers are 8-point italic, which sets them
                    ' apart from the bold 10-point group rows.
                    xlWorkSheet.Cells(col, row).Value = New String("-"c, CInt(Val(Dr("lavel")))) & " " & Mid(Dr("lname"), 1, 50)
                    xlWorkSheet.Cells(col, row).Font.Name = "Arial"
                    xlWorkSheet.Cells(col, row).Font.Size = 8
                    xlWorkSheet.Cells(col, row).Font.Bold = False
                    xlWorkSheet.Cells(col, row).Font.Italic = True
                    row = row + 5
                    xlWorkSheet.Cells(col, row).NumberFormat = "0.00"
                    xlWorkSheet.Cells(col, row).Value = Format(Val(Replace(Dr("debit"), ",", "")), "0." & New String("0"c, CInt(setupmodule.Setting.Deci)))
                    xlWorkSheet.Cells(col, row).Font.Name = "Arial"
                    xlWorkSheet.Cells(col, row).Font.Size = 8
                    xlWorkSheet.Cells(col, row).Font.Bold = False
                    xlWorkSheet.Cells(col, row).Font.Italic = True
                    row = row + 1
                    xlWorkSheet.Cells(col, row).NumberFormat = "0.00"
                    xlWorkSheet.Cells(col, row).Value = Format(Val(Replace(Dr("credit"), ",", "")), "0." & New String("0"c, CInt(setupmodule.Setting.Deci)))
                    xlWorkSheet.Cells(col, row).Font.Name = "Arial"
                    xlWorkSheet.Cells(col, row).Font.Size = 8
                    xlWorkSheet.Cells(col, row).Font.Bold = False
                    xlWorkSheet.Cells(col, row).Font.Italic = True
                End If
            Next
            Dim totaldebit As String = opDb
            Dim totalcredit As String = opCr
            Dim totalbaldeb As String = balDb
            Dim totalbalcre As String = balCr

            ' Adding 3 leaves two blank rows after the last data row; the footer starts in column
            ' A.
            col = col + 3
            row = 0
            row = row + 1
            xlWorkSheet.Cells(col, 1).FONT.Name = "Courier New"
            xlWorkSheet.Cells(col, 1).Value = "Our software: Fabrikam 00000000000"

            ' The footer is merged up to column 3, where the title rows used ColLen.
            FormatRow_Merge(col, 1, xlWorkSheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            ' Open is compared case-sensitively, so "Excel" or "PDF" fall to the save-and-quit
            ' branch.
            If Open = "excel" Then
                xlWorkBook.SaveAs(ExcelFilename)
                ' Making the instance visible hands it to the user instead of quitting it.
                xlApp.Visible = True
            ElseIf Open = "pdf" Then
                ' The arguments ask for minimum quality, include document properties, ignore print
                ' areas, export pages 1 through 10 only, and open the file once published.
                xlWorkSheet.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, ExcelfilenamePDF, Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else
                xlWorkBook.SaveAs(ExcelFilename)
                xlApp.Quit()
            End If

            releaseObject(xlApp)
            releaseObject(xlWorkBook)
            releaseObject(xlWorkSheet)

        Catch ex As Exception
            ' On failure the workbook is closed and Excel quit, but the releaseObject calls above
            ' are skipped. Finally only clears the local references.
            Try
                ' Close(False) discards the unsaved workbook without a save prompt.
                If xlWorkBook IsNot Nothing Then xlWorkBook.Close(False)
                xlApp.Quit()
            Catch
            End Try
            ' The message shows the full exception text, stack trace included.
            MsgBox(ex.ToString)
        Finally
            xlApp = Nothing
            xlWorkBook = Nothing
            xlWorkSheet = Nothing
            row = Nothing
            col = Nothing
            ' The cursor reset sits in Finally so the wait cursor clears whether the export
            ' succeeds or fails.
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
