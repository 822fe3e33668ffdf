' Writes a customer outstanding-ageing report to a new Excel workbook through Office Interop, then
' saves it as .xls, exports it to PDF, or discards it. The single method reads shared form state:
' the rows of dt, the company name and address fields, the last transaction date, the four day
' limits in txtDay1 to txtDay4, txtAddress and Setting.Deci. It fills the sheet top to bottom,
' with row as the current sheet row and ordinal as the current column. The order is title block,
' heading row, one or more sheet rows per data row, a styled closing row and a footer.
Imports Newtonsoft.Json.Linq
Partial Public Class LoanDueEmiSummaryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the ageing sheet from the rows in dt. Open picks the output: "EXCEL" saves an .xls
    ''' and shows Excel, "pdf" exports a PDF, and any other value closes this Excel instance unsaved.
    ''' Both tests are case-sensitive, so "Excel" or "PDF" takes the last branch.
    ''' </summary>
    Sub ReportExport_Ageing(ByVal Open As String)
        Dim xlApp As Microsoft.Office.Interop.Excel.Application
        Dim xlWorkBooks As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim xlWorkSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim lastCol As Integer
        ' row starts at 1 and only ever grows while the sheet is filled, so each block below
        ' begins on the row after the last one written; ordinal is reset to 0 and then incremented
        ' before every cell in a row.
        Dim row As Integer = 1
        Dim ordinal As Integer = 0
        xlApp = New Microsoft.Office.Interop.Excel.Application
        ' The name is built from the current date, hour, minute and second, so exports made in
        ' different seconds get different names; filename adds .xls for the Excel branch, while
        ' tempfile has no extension and is the target of the PDF export.
        Dim fname As String = "OutStanding_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        Dim filename As String = My.Application.Info.DirectoryPath & "\reports\Ledger_" & (fname) & ".xls"
        Dim tempfile As String = My.Application.Info.DirectoryPath & "\reports\Ledger_" & (fname)
        Dim filename2 As String = String.Empty
        Try
            Me.Cursor = Cursors.WaitCursor
            xlWorkBooks = xlApp.Workbooks.Add
            xlWorkSheet = xlWorkBooks.ActiveSheet
            xlWorkSheet.Columns("A").ColumnWidth = 10
            xlWorkSheet.Columns("B").ColumnWidth = 20
            xlWorkSheet.Columns("B").WrapText = True
            xlWorkSheet.Columns("C").ColumnWidth = 14
            xlWorkSheet.Columns("D").ColumnWidth = 14
            xlWorkSheet.Columns("E").ColumnWidth = 14
            xlWorkSheet.Columns("F").ColumnWidth = 14
            xlWorkSheet.Columns("G").ColumnWidth = 7
            ' lastCol is the report's column count: 7 for NAME, Net Dues and the five ageing
            ' buckets, or 10 when the three CITY, AREA and ROUTE columns are added.
            lastCol = 7
            If txtAddress.Text = "CITY-AREA-ROUTE" Then
                lastCol = 10
            End If
            ordinal = 1
            row = 1
            ' The four title rows (company name, address, further address lines, and the "As On"
            ' line with the last transaction date) all write their text into column 2 and are
            ' styled out to lastCol.
            xlWorkSheet.Cells(row, lastCol).MergeCells = True
            xlWorkSheet.Cells(row, 2).Value = compname
            SharedExport.FormatRow(row, lastCol, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 8)
            row += 1
            xlWorkSheet.Cells(row, lastCol).MergeCells = True
            xlWorkSheet.Cells(row, 2).Value = companyadd
            SharedExport.FormatRow(row, lastCol, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            row += 1
            xlWorkSheet.Cells(row, lastCol).MergeCells = True
            xlWorkSheet.Cells(row, 2).Value = companyAdd1 & " " & companyAdd2
            SharedExport.FormatRow(row, lastCol, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            row += 1
            xlWorkSheet.Cells(row, lastCol).MergeCells = True
            xlWorkSheet.Cells(row, 2).Value = "OutStanding As On " & Format(myLastTransactionDateAccounts, "dd-MMM-yyyy")
            SharedExport.FormatRow(row, lastCol, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            xlWorkSheet.Range(xlWorkSheet.Cells(row, ordinal), xlWorkSheet.Cells(row, 1)).EntireColumn.AutoFit()
            ' ordinal is reset so the heading row on row 5 starts again at column 1.
            ordinal = 0
            row += 1
            ordinal += 1
            xlWorkSheet.Cells(row, ordinal).Value = "NAME"
            SharedExport.FormatRow(row, ordinal, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            If txtAddress.Text = "CITY-AREA-ROUTE" Then
                ordinal += 1
                xlWorkSheet.Cells(row, ordinal).Value = "CITY"
                SharedExport.FormatRow(row, ordinal, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
                ordinal += 1
                xlWorkSheet.Cells(row, ordinal).Value = "AREA"
                SharedExport.FormatRow(row, ordinal, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
                ordinal += 1
                xlWorkSheet.Cells(row, ordinal).Value = "ROUTE"
                SharedExport.FormatRow(row, ordinal, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            End If
            ordinal += 1
            xlWorkSheet.Cells(row, ordinal).Value = "Net Dues"
            SharedExport.FormatRow(row, ordinal, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            ordinal += 1
            ' The bucket headings come from the day limits, and + binds tighter than &, so
            ' Val(...) + 1 is computed first. With limits 30, 60, 90 and 120 the headings read "OD
            ' <=30", "OD 31 to 60", "OD 61 to 90", "OD 91 to 120" and "OD >=121". An empty limit
            ' gives Val = 0, so the next heading starts at 1.
            xlWorkSheet.Cells(row, ordinal).Value = "OD <=" & txtDay1.Text
            SharedExport.FormatRow(row, ordinal, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            ordinal += 1
            xlWorkSheet.Cells(row, ordinal).Value = "OD " & Val(txtDay1.Text) + 1 & " to " & txtDay2.Text
            SharedExport.FormatRow(row, ordinal, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            ordinal += 1
            xlWorkSheet.Cells(row, ordinal).Value = "OD " & Val(txtDay2.Text) + 1 & " to " & txtDay3.Text
            SharedExport.FormatRow(row, ordinal, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            ordinal += 1
            xlWorkSheet.Cells(row, ordinal).Value = "OD " & Val(txtDay3.Text) + 1 & " to " & txtDay4.Text
            SharedExport.FormatRow(row, ordinal, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            ordinal += 1
            xlWorkSheet.Cells(row, ordinal).Value = "OD >=" & Val(txtDay4.Text) + 1
            SharedExport.FormatRow(row, ordinal, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            ' addresses is reused as the staging string for every cell value in the loop, not only
            ' for address text.
            Dim addresses As String = String.Empty
            ' Each row's "row" column picks its layout: main, add, rec, sub, line or total. A
            ' value matching none of these writes nothing and does not move row.
            For Each dr As DataRow In dt.Rows
                If dr("row") = "main" Then
                    row += 1
                    ordinal = 0
                    ordinal += 1
                    ' A main row writes name, city and phone into column 2 of a new row.
                    xlWorkSheet.Cells(row, 7).MergeCells = True
                    xlWorkSheet.Cells(row, 2).Value = dr("lname") & " (" & dr("city") & ") Phone: " & dr("phone")
                ElseIf dr("row") = "add" Then
                    addresses = dr("lname") & " " & dr("add") & ""
                    row += 1
                    ordinal = 0
                    ordinal += 1
                    ' Setting NumberFormat to "@" before the value keeps Excel from reinterpreting
                    ' text such as names or dates.
                    xlWorkSheet.Cells(row, ordinal).NumberFormat = "@"
                    xlWorkSheet.Cells(row, ordinal).Value = addresses

                ElseIf dr("row") = "rec" Then
                    addresses = dr("city") & String.Empty
                    row += 1
                    ordinal = 0
                    ordinal += 1
                    xlWorkSheet.Cells(row, ordinal).NumberFormat = "@"
                    xlWorkSheet.Cells(row, ordinal).Value = addresses
                    addresses = Format(Convert.ToDateTime(dr("ddate")), "dd-MM-yyyy")
                    ordinal += 1
                    xlWorkSheet.Cells(row, ordinal).NumberFormat = "@"
                    xlWorkSheet.Cells(row, ordinal).Value = addresses
                    addresses = Mid(dr("vcn"), 1, 15)
                    ordinal += 1
                    xlWorkSheet.Cells(row, ordinal).NumberFormat = "@"
                    xlWorkSheet.Cells(row, ordinal).Value = addresses
                    ' Balance is formatted with Setting.Deci decimal places. With Deci = 2 the
                    ' pattern is "0.00", so 1234.5 becomes "1234.50", and the cell gets the
                    ' matching "#.00" number format.
                    addresses = Format(Val(dr("balance")), "0." & New String("0", Setting.Deci))
                    ordinal += 1
                    xlWorkSheet.Cells(row, ordinal).NumberFormat = "#." & New String("0", Setting.Deci)
                    xlWorkSheet.Cells(row, ordinal).Value = addresses
                    ' Days overdue is the day count from duedate to today. A due date three days
                    ' ago gives 3, and a due date in the future gives a negative number. The value
                    ' is stored as text.
                    addresses = DateDiff(DateInterval.Day, CDate(dr("duedate")), Today.Date)
                    ordinal += 1
                    xlWorkSheet.Cells(row, ordinal).NumberFormat = "@"
                    xlWorkSheet.Cells(row, ordinal).Value = addresses
                ElseIf dr("row") = "sub" Then
                    addresses = dr("lname") & " (" & dr("city") & ")"
                    row += 1
                    ordinal = 0
                    ordinal += 1
                    xlWorkSheet.Cells(row, ordinal).NumberFormat = "@"
                    xlWorkSheet.Cells(row, ordinal).Value = addresses
                    If txtAddress.Text = "CITY-AREA-ROUTE" Then
                        addresses = dr("city")
                        ordinal += 1
                        xlWorkSheet.Cells(row, ordinal).NumberFormat = "@"
                        xlWorkSheet.Cells(row, ordinal).Value = addresses
                        addresses = dr("area")
                        ordinal += 1
                        xlWorkSheet.Cells(row, ordinal).NumberFormat = "@"
                        xlWorkSheet.Cells(row, ordinal).Value = addresses
                        addresses = dr("route")
                        ordinal += 1
                        xlWorkSheet.Cells(row, ordinal).NumberFormat = "@"
                        xlWorkSheet.Cells(row, ordinal).Value = addresses
                    End If
                    addresses = Format(Val(dr("balance")), "0." & New String("0", Setting.Deci))
                    ordinal += 1
                    xlWorkSheet.Cells(row, ordinal).NumberFormat = "#." & New String("0", Setting.Deci)
                    xlWorkSheet.Cells(row, ordinal).Value = addresses

                    ' A DBNull bucket amount is written as an empty string, which leaves that cell
                    ' blank.
                    If Not IsDBNull(dr("day1")) Then
                        addresses = Format(Val(dr("day1")), "0." & New String("0", Setting.Deci))
                    Else
                        addresses = ""

                    End If
                    ordinal += 1
                    xlWorkSheet.Cells(row, ordinal).NumberFormat = "#." & New String("0", Setting.Deci)
                    xlWorkSheet.Cells(row, ordinal).Value = addresses
                    If Not IsDBNull(dr("day2")) Then
                        addresses = Format(Val(dr("day2")), "0." & New String("0", Setting.Deci))
                    Else
                        addresses = ""

                    End If
                    ordinal += 1
                    xlWorkSheet.Cells(row, ordinal).NumberFormat = "#." & New String("0", Setting.Deci)
                    xlWorkSheet.Cells(row, ordinal).Value = addresses
                    If Not IsDBNull(dr("day3")) Then
                        addresses = Format(Val(dr("day3")), "0." & New String("0", Setting.Deci))
                    Else
                        addresses = ""

                    End If
                    ordinal += 1
                    xlWorkSheet.Cells(row, ordinal).NumberFormat = "#." & New String("0", Setting.Deci)
                    xlWorkSheet.Cells(row, ordinal).Value = addresses

                    If Not IsDBNull(dr("day4")) Then
                        addresses = Format(Val(dr("day4")), "0." & New String("0", Setting.Deci))
                    Else
                        addresses = ""

                    End If
                    ordinal += 1
                    xlWorkSheet.Cells(row, ordinal).NumberFormat = "#." & New String("0", Setting.Deci)
                    xlWorkSheet.Cells(row, ordinal).Value = addresses


                    If Not IsDBNull(dr("day5")) Then
                        addresses = Format(Val(dr("day5")), "0." & New String("0", Setting.Deci))
                    Else
                        addresses = ""

                    End If
                    ordinal += 1
                    xlWorkSheet.Cells(row, ordinal).NumberFormat = "#." & New String("0", Setting.Deci)
                    xlWorkSheet.Cells(row, ordinal).Value = addresses

                ElseIf dr("row") = "line" Then
                    row += 1
                ElseIf dr("row") = "total" Then
                    addresses = Format(Val(dr("balance")), "0." & New String("0", Setting.Deci))
                    row += 1
                    ordinal = 0
                    ordinal += 1
                    xlWorkSheet.Cells(row, ordinal).NumberFormat = "#." & New String("0", Setting.Deci)
                    xlWorkSheet.Cells(row, ordinal).Value = addresses
                End If
            Next
            ' The closing row after the data is styled column by column to the same width as the
            ' heading. That is 4 + 3 = 7 columns in the plain layout and 4 + 3 + 3 = 10 with
            ' CITY-AREA-ROUTE, matching lastCol.
            ordinal = 0
            row += 1


            ordinal += 1
            SharedExport.FormatRow(row, ordinal, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            ordinal += 1
            SharedExport.FormatRow(row, ordinal, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            ordinal += 1
            SharedExport.FormatRow(row, ordinal, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            ordinal += 1
            SharedExport.FormatRow(row, ordinal, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            If txtAddress.Text = "CITY-AREA-ROUTE" Then
                ordinal += 1
                SharedExport.FormatRow(row, ordinal, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)

                ordinal += 1
                SharedExport.FormatRow(row, ordinal, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
                ordinal += 1
                SharedExport.FormatRow(row, ordinal, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            End If
            ordinal += 1
            SharedExport.FormatRow(row, ordinal, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)

            ordinal += 1
            SharedExport.FormatRow(row, ordinal, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)

            ordinal += 1
            SharedExport.FormatRow(row, ordinal, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            ' AutoFit resizes every column to its content, replacing the fixed widths set at the
            ' start.
            xlWorkSheet.Columns.AutoFit()
            ' Skipping three rows leaves two empty rows between the closing row and the footer.
            row += 3
            ordinal = 0
            ordinal += 1
            ' The footer text goes in column 1 in Courier New and is merged and styled by
            ' FormatRow_Merge.
            xlWorkSheet.Cells(row, 1).FONT.Name = "Courier New"
            xlWorkSheet.Cells(row, 1).Value = "Our software: Example ERP 0000000000"
            SharedExport.FormatRow_Merge(row, 1, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            ' In the EXCEL branch the workbook is saved and Excel is made visible, and Excel is
            ' left running for the user. The other two branches close the workbook without saving
            ' and quit Excel.
            If Open = "EXCEL" Then
                xlWorkBooks.SaveAs(filename)
                xlApp.Visible = True
            ElseIf Open = "pdf" Then
                ' The PDF export ignores print areas, covers pages 1 through 10 only, and opens
                ' the file once it is published.
                xlWorkSheet.ExportAsFixedFormat(Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, tempfile, Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
                xlWorkBooks.Close(False)
                xlApp.Quit()
            Else
                xlWorkBooks.Close(False)
                xlApp.Quit()
            End If

            ' These calls run only when nothing above throws. After an exception, Catch closes the
            ' workbook and quits Excel.
            releaseObject(xlApp)
            releaseObject(xlWorkBooks)
            releaseObject(xlWorkSheet)
        Catch ex As Exception
            ' The full exception text, including the stack trace, is shown to the user. xlApp was
            ' created before Try, so Quit can be called here even when the workbook was never
            ' added.
            MsgBox(ex.ToString)
            If xlWorkBooks IsNot Nothing Then xlWorkBooks.Close(False)
            xlApp.Quit()
        Finally
            ' Finally runs on both paths. It clears the local references and restores the cursor
            ' that was set to WaitCursor at the start of Try.
            xlApp = Nothing
            xlWorkBooks = Nothing
            xlWorkSheet = Nothing
            ordinal = 0
            row = 0
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
