' Builds an outstanding-dues report as a new Excel worksheet from the form's dt table. Depending
' on the Open argument, it then saves the sheet as an .xls and shows Excel, exports it to PDF, or
' discards it. ReportExport_FullPage writes four company heading rows and a seven-column caption
' row. It then walks dt.Rows once, choosing on each row's "row" value whether to write a party
' header, a bill line, a receipt-style line or a balance total. All cell styling goes through
' SharedExport.FormatRow, and the running myrow counter carries the sheet position from one
' section to the next. Each section advances myrow before writing, so sections never overwrite one
' another.
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class LoanDueEmiSummaryForm
    Inherits Form

    ''' <summary>
    ''' Open picks the output as the values are spelled: "EXCEL" saves the file and leaves Excel
    ''' visible, "pdf" exports and then quits Excel, and any other value discards the workbook.
    ''' </summary>
    Public Sub ReportExport_FullPage(ByVal Open As String)
        Dim ExcelApp As New Excel.Application
        Dim ExcelWorkBook As Excel.Workbook = Nothing
        Dim ExcelWorkSheet As Excel.Worksheet = Nothing
        Dim mycolumn As Integer = 0
        Dim myrow As Integer = 1
        ' The name carries the date plus hour, minute and second, so exports made in different
        ' seconds get different files, while two exports in the same second share a name.
        Dim name As String = "OutStanding_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ' Both paths sit in a reports folder under the application directory. The PDF path has no
        ' extension and is passed to ExportAsFixedFormat as it stands.
        Dim filepath As String = My.Application.Info.DirectoryPath & "\reports\" & "Ledger_" & name & ".xls"
        Dim pdffilepath As String = My.Application.Info.DirectoryPath & "\reports\" & "Ledger_" & name
        Dim templatefilepath As String = ""
        Try
            ' The wait cursor stays on for the whole export; the Finally block restores the
            ' default cursor even when the export fails.
            Cursor = Cursors.WaitCursor
            ExcelWorkBook = ExcelApp.Workbooks.Add
            ExcelWorkSheet = ExcelWorkBook.ActiveSheet
            ' Fixed widths for the seven report columns A to G, matching the captions written
            ' below. Column B wraps, so long party or invoice text grows the row height instead of
            ' spilling into the next column.
            ExcelWorkSheet.Columns("A").ColumnWidth = 10
            ExcelWorkSheet.Columns("B").ColumnWidth = 20
            ExcelWorkSheet.Columns("B").WrapText = True
            ExcelWorkSheet.Columns("C").ColumnWidth = 14
            ExcelWorkSheet.Columns("D").ColumnWidth = 14
            ExcelWorkSheet.Columns("E").ColumnWidth = 14
            ExcelWorkSheet.Columns("F").ColumnWidth = 14
            ExcelWorkSheet.Columns("G").ColumnWidth = 7

            ' Rows 1 to 4 hold the company name, address, second address line and as-on date. Each
            ' is written into column B and passed to FormatRow with Merge style out to column 7;
            ' the name row uses 8 as the last argument and the others use 2.
            mycolumn = 1
            myrow = 1
            ExcelWorkSheet.Cells(myrow, 7).MergeCells = True
            ExcelWorkSheet.Cells(myrow, 2).Value = CompanyModule.compname
            SharedExport.FormatRow(myrow, 7, ExcelWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 8)

            myrow += 1
            ExcelWorkSheet.Cells(myrow, 7).MergeCells = True
            ExcelWorkSheet.Cells(myrow, 2).Value = CompanyModule.companyadd
            SharedExport.FormatRow(myrow, 7, ExcelWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            myrow += 1
            ExcelWorkSheet.Cells(myrow, 7).MergeCells = True
            ExcelWorkSheet.Cells(myrow, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            SharedExport.FormatRow(myrow, 7, ExcelWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            myrow += 1
            ExcelWorkSheet.Cells(myrow, 7).MergeCells = True
            ' myLastTransactionDateAccounts is shown as a two-digit day, an abbreviated month name
            ' and a four-digit year.
            ExcelWorkSheet.Cells(myrow, 2).Value = "OutStanding As On " & Format(myLastTransactionDateAccounts, "dd-MMM-yyyy")
            SharedExport.FormatRow(myrow, 7, ExcelWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' The range runs from column mycolumn (1) to column 1 on this row, so only column A is
            ' autofitted, which replaces the width of 10 set above.
            ExcelWorkSheet.Range(ExcelWorkSheet.Cells(myrow, mycolumn), ExcelWorkSheet.Cells(myrow, 1)).EntireColumn.AutoFit()

            ' Row 5 holds the seven captions in the order DATE, INVOICE, AMOUNT, RECEIVED,
            ' BALANCE, DUE DATE, O/D. Every data branch below writes cells in this same column
            ' order, so moving a caption means moving the matching write in each branch.
            mycolumn = 0
            myrow += 1
            mycolumn += 1
            ExcelWorkSheet.Cells(myrow, mycolumn).Value = "DATE"
            SharedExport.FormatRow(myrow, mycolumn, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            mycolumn += 1
            ExcelWorkSheet.Cells(myrow, mycolumn).Value = "INVOICE"
            SharedExport.FormatRow(myrow, mycolumn, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            mycolumn += 1
            ExcelWorkSheet.Cells(myrow, mycolumn).Value = "AMOUNT"
            SharedExport.FormatRow(myrow, mycolumn, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            mycolumn += 1
            ExcelWorkSheet.Cells(myrow, mycolumn).Value = "RECEIVED"
            SharedExport.FormatRow(myrow, mycolumn, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            mycolumn += 1
            ExcelWorkSheet.Cells(myrow, mycolumn).Value = "BALANCE"
            SharedExport.FormatRow(myrow, mycolumn, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            mycolumn += 1
            ExcelWorkSheet.Cells(myrow, mycolumn).Value = "DUE DATE"
            SharedExport.FormatRow(myrow, mycolumn, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            mycolumn += 1
            ExcelWorkSheet.Cells(myrow, mycolumn).Value = "O/D"
            SharedExport.FormatRow(myrow, mycolumn, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)


            ' Each table row picks its layout from its "row" value. A row with any other value is
            ' skipped and uses no sheet row. Because the headings fill rows 1 to 5, the first
            ' written data row is 6.
            Dim drw As DataRow
            For Each drw In dt.Rows
                ' Party header: name, city and phone are joined into one text in column B and
                ' styled with Merge out to column 7, so it spans the report width above that
                ' party's lines.
                If drw("row") = "main" Then
                    myrow += 1
                    mycolumn = 0

                    mycolumn += 1
                    ExcelWorkSheet.Cells(myrow, 7).MergeCells = True
                    ExcelWorkSheet.Cells(myrow, 2).Value = drw("lname") & " (" & drw("city") & ") Phone: " & drw("phone")
                    SharedExport.FormatRow(myrow, 7, ExcelWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White, 0)
                Else
                    ' Bill line: date, voucher number, amount, received, balance, due date and
                    ' overdue days across columns 1 to 7.
                    If drw("row") = "sub" Then

                        myrow += 1
                        mycolumn = 0
                        mycolumn += 1
                        ' The text format is set before the value, so Excel keeps the "dd-MM-yy"
                        ' string as typed instead of reparsing it into a date.
                        ExcelWorkSheet.Cells(myrow, mycolumn).NumberFormat = "@"
                        ExcelWorkSheet.Cells(myrow, mycolumn).Value = Format(Convert.ToDateTime(drw("ddate")), "dd-MM-yy")
                        SharedExport.FormatRow(myrow, mycolumn, ExcelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.Ledger, Color.Black, Color.White, 0)
                        mycolumn += 1

                        ExcelWorkSheet.Cells(myrow, mycolumn).Value = drw("vcn")
                        SharedExport.FormatRow(myrow, mycolumn, ExcelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                        mycolumn += 1
                        ' The number format is "#." followed by Setting.Deci zeros; with Deci set
                        ' to 2 the format is "#.00", so 750 shows as 750.00.
                        ExcelWorkSheet.Cells(myrow, mycolumn).NumberFormat = "#." & New String("0", Setting.Deci)
                        ExcelWorkSheet.Cells(myrow, mycolumn).Value = drw("final")

                        SharedExport.FormatRow(myrow, mycolumn, ExcelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        mycolumn += 1
                        ExcelWorkSheet.Cells(myrow, mycolumn).NumberFormat = "#." & New String("0", Setting.Deci)
                        ' Received is derived as final minus balance. For example, final 1000 and
                        ' balance 250 give 750 here, 1000 under AMOUNT and 250 under BALANCE.
                        ExcelWorkSheet.Cells(myrow, mycolumn).Value = drw("final") - drw("balance")
                        SharedExport.FormatRow(myrow, mycolumn, ExcelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        mycolumn += 1
                        ExcelWorkSheet.Cells(myrow, mycolumn).NumberFormat = "#." & New String("0", Setting.Deci)
                        ExcelWorkSheet.Cells(myrow, mycolumn).Value = drw("balance")
                        SharedExport.FormatRow(myrow, mycolumn, ExcelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        mycolumn += 1
                        ' Due date and due days are stored as text, so they appear exactly as the
                        ' table holds them.
                        ExcelWorkSheet.Cells(myrow, mycolumn).NumberFormat = "@"
                        ExcelWorkSheet.Cells(myrow, mycolumn).Value = drw("duedate")
                        SharedExport.FormatRow(myrow, mycolumn, ExcelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        mycolumn += 1
                        ExcelWorkSheet.Cells(myrow, mycolumn).NumberFormat = "@"
                        ExcelWorkSheet.Cells(myrow, mycolumn).Value = drw("duedays")
                        SharedExport.FormatRow(myrow, mycolumn, ExcelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)


                    Else
                        ' Receipt-style line: final goes under RECEIVED, while AMOUNT and BALANCE
                        ' show a dash. Those cells are text-formatted so Excel keeps the dash as a
                        ' literal character.
                        If drw("row") = "subi" Then

                            myrow += 1
                            mycolumn = 0
                            mycolumn += 1
                            ExcelWorkSheet.Cells(myrow, mycolumn).NumberFormat = "@"
                            ExcelWorkSheet.Cells(myrow, mycolumn).Value = Format(Convert.ToDateTime(drw("ddate")), "dd-MM-yy")
                            SharedExport.FormatRow(myrow, mycolumn, ExcelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.Ledger, Color.Black, Color.White, 0)
                            mycolumn += 1

                            ExcelWorkSheet.Cells(myrow, mycolumn).Value = drw("vcn")
                            SharedExport.FormatRow(myrow, mycolumn, ExcelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                            mycolumn += 1
                            ExcelWorkSheet.Cells(myrow, mycolumn).NumberFormat = "@"
                            ExcelWorkSheet.Cells(myrow, mycolumn).Value = "-"

                            SharedExport.FormatRow(myrow, mycolumn, ExcelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                            mycolumn += 1
                            ExcelWorkSheet.Cells(myrow, mycolumn).NumberFormat = "#." & New String("0", Setting.Deci)
                            ExcelWorkSheet.Cells(myrow, mycolumn).Value = drw("final")
                            SharedExport.FormatRow(myrow, mycolumn, ExcelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                            mycolumn += 1
                            ExcelWorkSheet.Cells(myrow, mycolumn).NumberFormat = "@"
                            ExcelWorkSheet.Cells(myrow, mycolumn).Value = "-"
                            SharedExport.FormatRow(myrow, mycolumn, ExcelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                            mycolumn += 1
                            ExcelWorkSheet.Cells(myrow, mycolumn).NumberFormat = "@"
                            ExcelWorkSheet.Cells(myrow, mycolumn).Value = drw("duedate")
                            SharedExport.FormatRow(myrow, mycolumn, ExcelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                            mycolumn += 1
                            ExcelWorkSheet.Cells(myrow, mycolumn).NumberFormat = "@"
                            ExcelWorkSheet.Cells(myrow, mycolumn).Value = drw("duedays")
                            SharedExport.FormatRow(myrow, mycolumn, ExcelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)


                        Else
                            ' Total line: only column 5 (BALANCE) receives the row's balance, and
                            ' the other six cells of that row stay empty.
                            If drw("row") = "total" Then

                                myrow += 1
                                mycolumn = 5
                                ExcelWorkSheet.Cells(myrow, mycolumn).NumberFormat = "#." & New String("0", Setting.Deci)
                                ExcelWorkSheet.Cells(myrow, mycolumn).Value = drw("balance")
                                SharedExport.FormatRow(myrow, mycolumn, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 3)
                            End If
                        End If
                    End If
                End If
            Next
            ' After the loop, the next row becomes a closing band. FormatRow is applied to its
            ' seven empty cells in the same colours as the caption row, with the last argument 4
            ' for the first three cells and 2 for the rest.
            mycolumn = 0
            myrow += 1
            mycolumn += 1
            SharedExport.FormatRow(myrow, mycolumn, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            mycolumn += 1
            SharedExport.FormatRow(myrow, mycolumn, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            mycolumn += 1
            SharedExport.FormatRow(myrow, mycolumn, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            mycolumn += 1
            SharedExport.FormatRow(myrow, mycolumn, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            mycolumn += 1
            SharedExport.FormatRow(myrow, mycolumn, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            mycolumn += 1
            SharedExport.FormatRow(myrow, mycolumn, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            mycolumn += 1
            SharedExport.FormatRow(myrow, mycolumn, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)


            ' Two blank rows are skipped before the footer line, which goes in column A in Courier
            ' New and is styled through FormatRow_Merge.
            myrow += 3
            mycolumn = 0
            mycolumn += 1
            ExcelWorkSheet.Cells(myrow, 1).FONT.Name = "Courier New"
            ExcelWorkSheet.Cells(myrow, 1).Value = "Our software: Ledgerline 00000 00000"
            SharedExport.FormatRow_Merge(myrow, 1, ExcelWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            If Open = "EXCEL" Then
                ' The workbook is saved to the .xls path and Excel is made visible. It stays open
                ' for the user rather than being closed here.
                ExcelWorkBook.SaveAs(filepath)
                ExcelApp.Visible = True
            ElseIf Open = "pdf" Then
                ' Exports pages 1 to 10 only, at minimum quality, with document properties
                ' included, print areas ignored and the PDF opened after publishing. The workbook
                ' is then closed without saving.
                ExcelWorkSheet.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, pdffilepath, Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
                ExcelWorkBook.Close(False)
                ExcelApp.Quit()
            Else
                ' Any other value closes this Excel instance unsaved.
                ExcelWorkBook.Close(False)
                ExcelApp.Quit()
            End If
            ' releaseObject runs for the application, workbook and sheet after every branch; in
            ' the EXCEL branch, Excel is still running and visible at this point.
            releaseObject(ExcelApp)
            releaseObject(ExcelWorkBook)
            releaseObject(ExcelWorkSheet)

        Catch ex As Exception
            ' The full exception text is shown. The workbook is closed unsaved only if it was
            ' created, and Excel is then told to quit.
            MsgBox(ex.ToString)
            If ExcelWorkBook IsNot Nothing Then ExcelWorkBook.Close(False)
            ExcelApp.Quit()
        Finally
            ' The Finally block clears the COM references and restores the cursor on both success
            ' and failure. Setting the integer counters to Nothing simply makes them zero.
            ExcelApp = Nothing
            ExcelWorkBook = Nothing
            ExcelWorkSheet = Nothing
            mycolumn = Nothing
            myrow = Nothing

            Cursor = Cursors.Default
        End Try
    End Sub

End Class
