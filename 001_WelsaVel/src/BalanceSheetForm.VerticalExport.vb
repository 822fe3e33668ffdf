' Builds the vertical balance sheet as an Excel workbook through COM automation, then saves it,
' shows it or exports it as PDF, depending on the Open argument. The rows come from the form's
' prnDt table and are laid out in three blocks: a merged title block, a heading row, and one row
' per group or ledger. Formatting goes through the shared FormatRow and FormatRow_Merge helpers.
' The Excel objects are handed to releaseObject on both the success and the failure path, and the
' wait cursor is reset in Finally.
Partial Friend Class BalanceSheetForm
    Inherits Form

    Public Sub export_BalanceSheetVertical(ByVal Open As String)
        ' Excel is started before the Try, so a failure here goes to the caller; inside the Try
        ' oExcel is always set, which is why the Catch calls Quit on it without a check.
        Dim oExcel As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.Application
        Dim oBooks As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim oSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim col As Int32 = 0
        Dim row As Int32 = 1
        Dim filename As String
        Dim fullPath As String

        ' The name carries the current date and time down to the second, so two exports within the
        ' same second get the same name.
        filename = "BalanceSheetVertical_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ' ExcelFilename is a form field holding the full .xls path, and the excel and default
        ' branches save to it; fullPath has no extension and only the pdf branch uses it.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" + filename + ".xls"
        fullPath = My.Application.Info.DirectoryPath & "\reports\" + filename

        Try
            Me.Cursor = Cursors.WaitCursor
            oBooks = oExcel.Workbooks.Add
            oSheet = oBooks.ActiveSheet
            ' Columns B, E and G hold names, ledger balances and group balances; the narrow
            ' columns F and H hold the sgn text written next to each balance.
            oSheet.Columns.Item("A").ColumnWidth = 2
            oSheet.Columns.Item("B").ColumnWidth = 35
            oSheet.Columns.Item("C").ColumnWidth = 10
            oSheet.Columns.Item("D").ColumnWidth = 1.5
            oSheet.Columns.Item("E").ColumnWidth = 10

            oSheet.Columns.Item("F").ColumnWidth = 1.5
            oSheet.Columns.Item("G").ColumnWidth = 15
            oSheet.Columns.Item("H").ColumnWidth = 1.5


            oSheet.Columns.Item("G").WrapText = True

            oSheet.Columns.Item("C").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight

            oSheet.Columns.Item("E").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight

            oSheet.Columns.Item("G").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight

            ' The title block fills rows 1 to 7, each with text in column B; row 6 is an empty
            ' spacer. The heading row then lands on row 8.
            col = 2
            Dim columnCount As Int32 = 8
            row = 1
            oSheet.Cells(row, columnCount).MergeCells = True

            oSheet.Cells(row, 2).Value = CompanyModule.compname
            FormatRow_Merge(row, col, oSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.Transparent, columnCount, columnCount)


            row += 1
            oSheet.Cells(row, columnCount).MergeCells = True

            oSheet.Cells(row, 2).Value = CompanyModule.companyadd
            FormatRow_Merge(row, col, oSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.Transparent, 2, columnCount)


            row += 1
            oSheet.Cells(row, columnCount).MergeCells = True

            oSheet.Cells(row, 2).Value = CompanyModule.companyAdd1 + " " + CompanyModule.companyAdd2
            FormatRow_Merge(row, col, oSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.Transparent, 2, columnCount)

            row += 1
            oSheet.Cells(row, columnCount).MergeCells = True

            oSheet.Cells(row, 2).Value = "Balance Sheet"
            FormatRow_Merge(row, col, oSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.Transparent, 2, columnCount)


            row += 1
            oSheet.Cells(row, columnCount).MergeCells = True

            oSheet.Cells(row, 2).Value = "Upto : " + myLastTransactionDateAccounts.ToShortDateString
            FormatRow_Merge(row, col, oSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.Transparent, 4, columnCount)


            row += 1
            oSheet.Cells(row, columnCount).MergeCells = True

            oSheet.Cells(row, 2).Value = ""
            FormatRow_Merge(row, col, oSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.Transparent, 2, columnCount)

            row += 1
            oSheet.Cells(row, columnCount).MergeCells = True

            oSheet.Cells(row, 2).Value = "Financial Year from " & financialyearfrom & " To " & financialyearto
            FormatRow_Merge(row, col, oSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.Transparent, 2, columnCount)

            ' col restarts at 0 so the += 2 below puts "PARTICULARS" in column B. Columns C to F
            ' and H get empty cells with the same heading arguments, and column G gets the
            ' two-line "AS ON" date.
            col = 0


            row += 1

            col += 2
            oSheet.Cells(row, col).Value = "PARTICULARS"
            FormatRow(row, col, oSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 2)
            col += 1
            oSheet.Cells(row, col).Value = ""
            FormatRow(row, col, oSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            col += 1
            oSheet.Cells(row, col).Value = ""
            FormatRow(row, col, oSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            col += 1
            oSheet.Cells(row, col).Value = ""
            FormatRow(row, col, oSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            col += 1
            oSheet.Cells(row, col).Value = ""
            FormatRow(row, col, oSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            col += 1
            oSheet.Cells(row, col).Value = "AS ON" + vbCrLf + myLastTransactionDateAccounts.ToShortDateString
            oSheet.Cells(row, col).WrapText = True
            FormatRow(row, col, oSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 2)
            col += 1
            oSheet.Cells(row, col).Value = ""
            FormatRow(row, col, oSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)



            ' This leaves row 9 empty, because every branch of the loop adds to row before
            ' writing. The first ledger or group therefore lands on row 10, and a first main group
            ' on row 11.
            row = row + 1

            ' Only rows whose tp is "maingroups", "groups" or "led" are written; rows with any
            ' other tp add no sheet row.
            For i As Integer = 0 To prnDt.Rows.Count - 1
                Dim dr As DataRow = prnDt.Rows(i)

                ' Group rows get one blank row above them and main groups get two, which separates
                ' the sections. Their bold balance goes in column G (2 + 5) and their sgn text in
                ' column H.
                If dr("tp") = "maingroups" Or dr("tp") = "groups" Then
                    row = row + 1
                    col = 0
                    If dr("tp") = "maingroups" Then
                        row = row + 1
                    End If

                    col = col + 2
                    oSheet.Cells(row, col).NumberFormat = "@"
                    ' The dash count comes from lavel and the name is cut to 50 characters, so
                    ' lavel "2" with lname "Fixed Assets" gives "-- Fixed Assets".
                    oSheet.Cells(row, col).Value = New String("-", Val(dr("lavel"))) & " " & Mid(dr("lname"), 1, 50)
                    oSheet.Cells(row, col).Font.Name = "Arial"
                    oSheet.Cells(row, col).Font.Size = 10
                    oSheet.Cells(row, col).Font.Bold = True

                    col = col + 5
                    ' The balance text has its commas removed before Val, because Val stops at the
                    ' first comma. A zero balance leaves the cell empty, though sgn is still
                    ' written.
                    If Val(Replace(dr("balance"), ",", "")) <> 0 Then
                        oSheet.Cells(row, col).NumberFormat = "0.00"
                        oSheet.Cells(row, col).Font.Name = "Arial"
                        oSheet.Cells(row, col).Font.Size = 10
                        oSheet.Cells(row, col).Font.Bold = True
                        ' The output has Setting.Deci decimal places, so "1,234.5" with Deci 2 is
                        ' written as "1234.50".
                        oSheet.Cells(row, col).Value = Format(Val(Replace(dr("balance"), ",", "")), "0." & New String("0", Setting.Deci))
                    End If
                    col = col + 1
                    oSheet.Cells(row, col).NumberFormat = "@"
                    oSheet.Cells(row, col).Font.Name = "Arial Narrow"
                    oSheet.Cells(row, col).Font.Size = 8
                    oSheet.Cells(row, col).Font.Bold = True
                    oSheet.Cells(row, col).Value = dr("sgn")

                ElseIf dr("tp") = "led" Then
                    row = row + 1
                    col = 0
                    col = col + 2

                    oSheet.Cells(row, col).NumberFormat = "@"
                    oSheet.Cells(row, col).Value = New String("-", Val(dr("lavel"))) & " " & Mid(dr("lname"), 1, 50)
                    oSheet.Cells(row, col).Font.Name = "Arial"
                    oSheet.Cells(row, col).Font.Size = 8
                    oSheet.Cells(row, col).Font.Bold = False
                    oSheet.Cells(row, col).Font.Italic = True

                    col = col + 3

                    If Val(Replace(dr("balance"), ",", "")) <> 0 Then
                        oSheet.Cells(row, col).NumberFormat = "0.00"
                        oSheet.Cells(row, col).Value = Format(Val(Replace(dr("balance"), ",", "")), "0." & New String("0", Setting.Deci))

                        oSheet.Cells(row, col).Font.Name = "Arial"
                        oSheet.Cells(row, col).Font.Size = 8
                        oSheet.Cells(row, col).Font.Bold = False
                        oSheet.Cells(row, col).Font.Italic = True

                    End If

                    col = col + 1
                    oSheet.Cells(row, col).NumberFormat = "@"
                    oSheet.Cells(row, col).Font.Name = "Arial Narrow"
                    oSheet.Cells(row, col).Font.Size = 8
                    oSheet.Cells(row, col).Font.Bold = False
                    oSheet.Cells(row, col).Font.Italic = True

                    oSheet.Cells(row, col).Value = dr("sgn")

                End If

            Next

            ' The footer goes three rows below the last written row, in column A, with merge
            ' arguments that differ from those of the title block.
            row = row + 3
            col = 0
            col = col + 1
            oSheet.Cells(row, 1).FONT.Name = "Courier New"
            oSheet.Cells(row, 1).Value = "Our software: Waves 01234567890"
            FormatRow_Merge(row, 1, oSheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            ' Open "excel" saves the workbook and leaves Excel visible for the user. "pdf" writes
            ' the active sheet to fullPath without saving the workbook. Any other value saves the
            ' workbook and quits Excel.
            If Open = "excel" Then
                oBooks.SaveAs(ExcelFilename)
                oExcel.Visible = True
            ElseIf Open = "pdf" Then
                oSheet.ExportAsFixedFormat(Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, fullPath, Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else

                oBooks.SaveAs(ExcelFilename)


                oExcel.Quit()


            End If

            ' The sheet, workbook and application are all passed to releaseObject here so the COM
            ' references are given up once the output is written.
            releaseObject(oExcel)
            releaseObject(oBooks)
            releaseObject(oSheet)

        Catch ex As Exception
            MsgBox(ex.ToString)
            oExcel.DisplayAlerts = False
            oExcel.Quit()
            releaseObject(oExcel)
            If oBooks IsNot Nothing Then releaseObject(oBooks)
            If oSheet IsNot Nothing Then releaseObject(oSheet)

        Finally
            oExcel = Nothing
            oBooks = Nothing
            oSheet = Nothing
            col = Nothing
            row = Nothing
            Me.Cursor = Cursors.Default
        End Try

    End Sub

End Class
