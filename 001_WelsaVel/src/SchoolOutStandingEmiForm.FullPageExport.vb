' Turns the form's outstanding-fees table into a formatted Excel sheet through Office interop,
' then saves it, shows it, writes it to PDF or drops it. ReportExport_FullPage writes a four-row
' title band from company and transaction settings and a ten-column header. It then writes one
' sheet row for each row of dt, laid out by that row's "row" kind, followed by a closing styled
' band and a footer, and hands each cell's styling to SharedExport. The saved workbook's path is
' kept in the form-level ExcelFilename, which other code of the form reads, and it is cleared when
' the export fails.
Partial Public Class SchoolOutStandingEmiForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the outstanding-fees sheet in a new Excel instance. Open selects the outcome: "excel"
    ''' saves the workbook and shows Excel, "pdf" writes a PDF of the sheet, "email" saves the
    ''' workbook and quits Excel, and any other value discards the export.
    ''' </summary>
    Sub ReportExport_FullPage(ByVal Open As String)
        ' Each export starts its own Excel process rather than attaching to one already running;
        ' the branch on Open near the end decides whether that process is shown or quit.
        Dim appXL As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.Application 'COMCLASS has excel RUNNING
        Dim wbXl As Microsoft.Office.Interop.Excel.Workbook
        Dim shXL As Microsoft.Office.Interop.Excel.Worksheet
        ' cnt is the current column and cntrow the current sheet row, both 1-based as Excel's
        ' Cells expects; every write below advances them before use.
        Dim cnt As Integer = 0
        Dim cntrow As Integer = 1
        Dim ext As String

        Dim filename As String
        ' The stamp joins the date with unpadded hour, minute and second, so at 14:05:09 the tail
        ' is "_14_5_9"; exports made in different seconds get different names.
        filename = "OutStanding_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second

        ' ExcelFilename is a form field, not a local, so the path outlives this call; it points
        ' into the reports folder under the application directory.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & "Ledger_" & filename & ".xls"

        Dim PDFFilename As String
        ' No extension is added here because ExportAsFixedFormat appends ".pdf" itself when
        ' writing a PDF.
        PDFFilename = My.Application.Info.DirectoryPath & "\reports\" & "Ledger_" & filename

        ext = String.Empty
        Try
            ' The wait cursor is restored in Finally, so it is reset whether the export succeeds
            ' or throws.
            Me.Cursor = Cursors.WaitCursor

            wbXl = appXL.Workbooks.Add 'NEW WORKBOOK CREATED

            shXL = wbXl.ActiveSheet
            ' Widths for columns A to J match the ten columns written below; wrapping is turned on
            ' only for the name, remark and two of the amount columns, where long text is
            ' expected.
            shXL.Columns("A").ColumnWidth = 8
            shXL.Columns("B").ColumnWidth = 30
            shXL.Columns("B").WrapText = True
            shXL.Columns("C").ColumnWidth = 30
            shXL.Columns("D").ColumnWidth = 15
            shXL.Columns("E").ColumnWidth = 20
            shXL.Columns("E").WrapText = True
            shXL.Columns("F").ColumnWidth = 14
            shXL.Columns("G").ColumnWidth = 14
            shXL.Columns("H").ColumnWidth = 14
            shXL.Columns("H").WrapText = True
            shXL.Columns("I").ColumnWidth = 14
            shXL.Columns("I").WrapText = True
            shXL.Columns("J").ColumnWidth = 14

            cnt = 1
            cntrow = 1
            ' Each title line puts its text in column B and asks FormatRow, with the Merge style
            ' and column 10, to style the row across the report's ten columns.
            shXL.Cells(cntrow, 10).MergeCells = True
            shXL.Cells(cntrow, 2).Value = CompanyModule.compname
            SharedExport.FormatRow(cntrow, 10, shXL, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 8)
            cntrow = cntrow + 1

            shXL.Cells(cntrow, 10).MergeCells = True
            shXL.Cells(cntrow, 2).Value = CompanyModule.companyadd
            SharedExport.FormatRow(cntrow, 10, shXL, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            cntrow = cntrow + 1

            shXL.Cells(cntrow, 10).MergeCells = True
            shXL.Cells(cntrow, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            SharedExport.FormatRow(cntrow, 10, shXL, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            cntrow = cntrow + 1

            shXL.Cells(cntrow, 10).MergeCells = True
            ' The heading date comes from the last accounts transaction date; if that value cannot
            ' be converted to Date, the exception lands in the Catch below and no file is kept.
            shXL.Cells(cntrow, 2).Value = "OutStanding As On " & Format( _
                                                                 CType(transactionmodule.myLastTransactionDateAccounts, Date), _
                                                                 "dd-MMM-yyyy")
            SharedExport.FormatRow(cntrow, 10, shXL, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' cnt is still 1 here, so this autofits column A only, replacing the width of 8 set
            ' above with one sized to its contents.
            shXL.Range(shXL.Cells(cntrow, cnt), shXL.Cells(cntrow, 1)).EntireColumn.AutoFit()

            cnt = 0
            cntrow = cntrow + 1
            cnt = cnt + 1
            ' The header row fills columns A to J in order; the two "FEES" headings sit over
            ' column G, which gets the fees field, and column I, which gets sfees.
            shXL.Cells(cntrow, cnt).Value = "S.NO."
            SharedExport.FormatRow(cntrow, cnt, shXL, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            cnt = cnt + 1
            shXL.Cells(cntrow, cnt).Value = "STUDENT NAME"
            SharedExport.FormatRow(cntrow, cnt, shXL, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            cnt = cnt + 1
            shXL.Cells(cntrow, cnt).Value = "FATHER NAME"
            SharedExport.FormatRow(cntrow, cnt, shXL, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            cnt = cnt + 1
            shXL.Cells(cntrow, cnt).Value = "MOBILE"
            SharedExport.FormatRow(cntrow, cnt, shXL, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            cnt = cnt + 1
            shXL.Cells(cntrow, cnt).Value = "REMARK"
            SharedExport.FormatRow(cntrow, cnt, shXL, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            cnt = cnt + 1
            shXL.Cells(cntrow, cnt).Value = "OLD DUES"
            SharedExport.FormatRow(cntrow, cnt, shXL, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            cnt = cnt + 1
            shXL.Cells(cntrow, cnt).Value = "FEES"
            SharedExport.FormatRow(cntrow, cnt, shXL, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            cnt = cnt + 1
            shXL.Cells(cntrow, cnt).Value = "TOTAL REC"
            SharedExport.FormatRow(cntrow, cnt, shXL, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            cnt = cnt + 1
            shXL.Cells(cntrow, cnt).Value = "FEES"
            SharedExport.FormatRow(cntrow, cnt, shXL, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            cnt = cnt + 1
            shXL.Cells(cntrow, cnt).Value = "DUE"
            SharedExport.FormatRow(cntrow, cnt, shXL, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            ' The "row" column of dt picks the layout: "class" writes a section heading, "main" a
            ' full student line, "sub" a detail line, and "total" a single amount; rows with any
            ' other value add no sheet row.
            For Each dr As DataRow In dt.Rows
                If dr.Item("row") = "class" Then
                    cntrow = cntrow + 1
                    cnt = 0
                    cnt = cnt + 1
                    shXL.Cells(cntrow, 10).MergeCells = True
                    ' Appending String.Empty turns a DBNull name into an empty string through VB's
                    ' string concatenation, so the heading cell is written as blank instead of
                    ' failing.
                    shXL.Cells(cntrow, 2).Value = dr.Item("lname") & String.Empty
                    SharedExport.FormatRow(cntrow, 10, shXL, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White, 8)
                ElseIf dr.Item("row") = "main" Then
                    cntrow = cntrow + 1
                    cnt = 0
                    cnt = cnt + 1
                    ' Setting the text format before assigning the value makes Excel store the
                    ' serial number and mobile as text; for mobile numbers this keeps leading
                    ' zeros and stops them being shown as large numbers.
                    shXL.Cells(cntrow, cnt).NumberFormat = "@"
                    shXL.Cells(cntrow, cnt).Value = Int(dr.Item("sno"))
                    SharedExport.FormatRow(cntrow, cnt, shXL, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    cnt = cnt + 1
                    shXL.Cells(cntrow, cnt).Value = dr.Item("lname")
                    SharedExport.FormatRow(cntrow, cnt, shXL, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    cnt = cnt + 1
                    shXL.Cells(cntrow, cnt).Value = dr.Item("fname")
                    SharedExport.FormatRow(cntrow, cnt, shXL, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    cnt = cnt + 1
                    shXL.Cells(cntrow, cnt).NumberFormat = "@"
                    shXL.Cells(cntrow, cnt).Value = dr.Item("mobile")
                    SharedExport.FormatRow(cntrow, cnt, shXL, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    cnt = cnt + 1
                    shXL.Cells(cntrow, cnt).Value = dr.Item("remark")
                    SharedExport.FormatRow(cntrow, cnt, shXL, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    cnt = cnt + 1
                    ' The amount format takes its decimal places from the Deci setting, e.g. Deci
                    ' = 2 gives "#.00", so 12.5 is shown as 12.50.
                    shXL.Cells(cntrow, cnt).NumberFormat = "#." & New String("0"c, setupmodule.Setting.Deci)
                    shXL.Cells(cntrow, cnt).Value = dr.Item("opening")
                    SharedExport.FormatRow(cntrow, cnt, shXL, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    cnt = cnt + 1
                    shXL.Cells(cntrow, cnt).NumberFormat = "#." & New String("0"c, setupmodule.Setting.Deci)
                    shXL.Cells(cntrow, cnt).Value = dr.Item("fees")
                    SharedExport.FormatRow(cntrow, cnt, shXL, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    cnt = cnt + 1
                    shXL.Cells(cntrow, cnt).NumberFormat = "#." & New String("0"c, setupmodule.Setting.Deci)
                    shXL.Cells(cntrow, cnt).Value = dr.Item("rec")
                    SharedExport.FormatRow(cntrow, cnt, shXL, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    cnt = cnt + 1
                    shXL.Cells(cntrow, cnt).NumberFormat = "#." & New String("0"c, setupmodule.Setting.Deci)
                    shXL.Cells(cntrow, cnt).Value = dr.Item("sfees")
                    SharedExport.FormatRow(cntrow, cnt, shXL, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    cnt = cnt + 1
                    shXL.Cells(cntrow, cnt).NumberFormat = "#." & New String("0"c, setupmodule.Setting.Deci)
                    shXL.Cells(cntrow, cnt).Value = dr.Item("due")
                    SharedExport.FormatRow(cntrow, cnt, shXL, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                ElseIf dr.Item("row") = "sub" Then
                    cntrow = cntrow + 1
                    cnt = 0
                    ' Detail lines start at column D, leaving A to C blank so they sit under their
                    ' student line; the date goes in D, vcn in E and the three amounts in F to H.
                    cnt = cnt + 4
                    shXL.Cells(cntrow, cnt).NumberFormat = "@"
                    ' The date is written as dd-MM-yy text, with the text format applied first, so
                    ' Excel keeps it as typed instead of reparsing it with the machine's date
                    ' settings.
                    shXL.Cells(cntrow, cnt).Value = Format(Convert.ToDateTime(dr.Item("ddate")), "dd-MM-yy")
                    SharedExport.FormatRow(cntrow, cnt, shXL, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.Ledger, Color.Black, Color.White, 0)
                    cnt = cnt + 1
                    shXL.Cells(cntrow, cnt).Value = dr.Item("vcn")
                    SharedExport.FormatRow(cntrow, cnt, shXL, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    cnt = cnt + 1
                    shXL.Cells(cntrow, cnt).NumberFormat = "#." & New String("0"c, setupmodule.Setting.Deci)
                    shXL.Cells(cntrow, cnt).Value = dr.Item("final")
                    SharedExport.FormatRow(cntrow, cnt, shXL, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    cnt = cnt + 1
                    shXL.Cells(cntrow, cnt).NumberFormat = "#." & New String("0"c, setupmodule.Setting.Deci)
                    ' The middle amount is derived, not read: with final 1200 and balance 450,
                    ' column G shows 750 and column H shows 450.
                    shXL.Cells(cntrow, cnt).Value = dr.Item("final") - dr.Item("balance")
                    SharedExport.FormatRow(cntrow, cnt, shXL, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    cnt = cnt + 1
                    shXL.Cells(cntrow, cnt).NumberFormat = "#." & New String("0"c, setupmodule.Setting.Deci)
                    shXL.Cells(cntrow, cnt).Value = dr.Item("balance")
                    SharedExport.FormatRow(cntrow, cnt, shXL, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                ElseIf dr.Item("row") = "total" Then
                    cntrow = cntrow + 1
                    ' A total row writes only its balance, into column E, with a different last
                    ' FormatRow argument from the detail cells.
                    cnt = 5
                    shXL.Cells(cntrow, cnt).NumberFormat = "#." & New String("0"c, setupmodule.Setting.Deci)
                    shXL.Cells(cntrow, cnt).Value = dr.Item("balance")
                    SharedExport.FormatRow(cntrow, cnt, shXL, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 3)
                End If
            Next
            ' After the data, a row of ten empty cells in columns A to J gets the same
            ' blue-on-white-smoke styling as the header, closing the table.
            cnt = 0
            cntrow = cntrow + 1
            cnt = cnt + 1
            SharedExport.FormatRow(cntrow, cnt, shXL, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            cnt = cnt + 1
            SharedExport.FormatRow(cntrow, cnt, shXL, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            cnt = cnt + 1
            SharedExport.FormatRow(cntrow, cnt, shXL, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            cnt = cnt + 1
            SharedExport.FormatRow(cntrow, cnt, shXL, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            cnt = cnt + 1
            SharedExport.FormatRow(cntrow, cnt, shXL, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            cnt = cnt + 1
            SharedExport.FormatRow(cntrow, cnt, shXL, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            cnt = cnt + 1
            SharedExport.FormatRow(cntrow, cnt, shXL, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            cnt = cnt + 1
            SharedExport.FormatRow(cntrow, cnt, shXL, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            cnt = cnt + 1
            SharedExport.FormatRow(cntrow, cnt, shXL, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            cnt = cnt + 1
            SharedExport.FormatRow(cntrow, cnt, shXL, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)

            ' Adding 3 leaves two blank rows before the footer line in column A, which
            ' FormatRow_Merge styles with the Merge style.
            cntrow = cntrow + 3
            cnt = 0
            cnt = cnt + 1
            shXL.Cells(cntrow, 1).FONT.Name = "Courier New"
            shXL.Cells(cntrow, 1).Value = "Our software: Example Soft 555-0100"
            SharedExport.FormatRow_Merge(cntrow, 1, shXL, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            ' Only the "excel" branch makes the instance visible, handing the open workbook to the
            ' user; the PDF branch saves no workbook.
            If Open = "excel" Then
                wbXl.SaveAs(ExcelFilename)
                appXL.Visible = True

            ElseIf Open = "pdf" Then
                ' The arguments give minimum quality, include document properties, ignore print
                ' areas, publish pages 1 to 10 only, and open the PDF when it is written.
                shXL.ExportAsFixedFormat(Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, PDFFilename, Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else
                ' This branch quits the Excel started above; "email" first saves the workbook that
                ' Email_send attaches.
                If Open = "email" Then wbXl.SaveAs(ExcelFilename)
                ' Quitting here also ends the Excel process for any Open value other than "excel",
                ' "pdf" and "email", so that export is discarded unsaved.
                appXL.Quit()
            End If

            ' The three interop references are handed to releaseObject only on the path that got
            ' this far; the Catch path quits Excel without calling it.
            transactionmodule.releaseObject(appXL)
            transactionmodule.releaseObject(wbXl)
            transactionmodule.releaseObject(shXL)

        Catch ex As Exception
            ' Clearing ExcelFilename after a failure means later code reading it gets no path to a
            ' partly built workbook.
            ExcelFilename = String.Empty
            MsgBox(ex.ToString)
            ' Closing with False discards the unsaved workbook before Excel quits.
            If wbXl IsNot Nothing Then wbXl.Close(False)
            appXL.Quit()
        Finally
            ' Finally runs on both success and failure, dropping the local COM references and
            ' restoring the cursor whatever branch was taken.
            appXL = Nothing
            wbXl = Nothing
            shXL = Nothing
            cnt = 0
            cntrow = 0
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
