' Builds reports from form data tables. Export_PHONEBOOK starts its own Excel instance and fills a
' worksheet from phDt: company title rows, four column headings, then one row per record or per
' date marker, and a footer line. It then saves the workbook, exports it as PDF or saves and
' quits, depending on its argument. Report_LEDGER_ADDRESSBOOK attaches a page handler, sets the
' shared paging fields from myDt (rowPerPage, curRow, curPage, modBillFormating.totalPage) and
' then previews, prints or exports.
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing


Partial Public Class PersonalDirectoryListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Open selects the output: "excel" saves the .xls and shows Excel, "pdf" writes a PDF from the
    ''' sheet, and any other value saves the .xls and then quits the Excel started here.
    ''' </summary>
    Sub Export_PHONEBOOK(ByVal Open As String)
        Dim str As String = String.Empty
        ' Close before Show resets the shadow form if an earlier run left it open; it is then
        ' aligned to the wait form, whose two labels name the current step.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()
        ' A new Excel process is started on every call; only the final Else branch calls Quit on
        ' it.
        Dim xlsApp As New Excel.Application
        Dim xlsWorkbook As Excel.Workbook = Nothing
        Dim ExcelWorkSheet As Excel.Worksheet = Nothing
        Dim c As Integer = 0
        Dim r As Integer = 1
        ' Now is read separately for each part, and hour, minute and second are not zero-padded,
        ' so a time of 14:07:09 gives "_14_7_9".
        Dim fname As String = "PhoneBook_" & Now.ToString("dd-MM-yyyy") & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ExcelFilename = My.Application.Info.DirectoryPath + "\reports\" + fname + ".xls"
        ' fpath is ExcelFilename without ".xls", and only the PDF branch uses it.
        Dim fpath As String = My.Application.Info.DirectoryPath + "\reports\" + fname
        Dim print_report As String = String.Empty
        Try
            Me.Cursor = Cursors.WaitCursor
            xlsWorkbook = xlsApp.Workbooks.Add
            ExcelWorkSheet = xlsWorkbook.ActiveSheet
            ' ecol = 4 matches the four heading columns, so each title row written to column 2 is
            ' formatted out to column 4.
            Dim ecol As Integer = 4
            c = 1
            r = 1
            ExcelWorkSheet.Cells(r, ecol).MergeCells = True
            ExcelWorkSheet.Cells(r, 2).Value = CompanyModule.compname
            FormatRow(r, ecol, ExcelWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)
            r += 1
            ExcelWorkSheet.Cells(r, ecol).MergeCells = True
            ExcelWorkSheet.Cells(r, 2).Value = CompanyModule.companyadd
            FormatRow(r, ecol, ExcelWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            r += 1
            ExcelWorkSheet.Cells(r, ecol).MergeCells = True
            ExcelWorkSheet.Cells(r, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            FormatRow(r, ecol, ExcelWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            r += 1
            ExcelWorkSheet.Cells(r, ecol).MergeCells = True
            ' IIf gives STUDENT only when comptype is exactly "SCHOOL", and CUSTOMER for any other
            ' value.
            str = "PHONE BOOK OF " & IIf(CompanyModule.comptype = "SCHOOL", "STUDENT", "CUSTOMER")
            ExcelWorkSheet.Cells(r, 2).Value = str
            FormatRow(r, ecol, ExcelWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            ' c is 1 here, so the range is the single cell (r, 1), and only column A is
            ' auto-fitted at this point.
            ExcelWorkSheet.Range(ExcelWorkSheet.Cells(r, c), ExcelWorkSheet.Cells(r, 1)).EntireColumn.AutoFit()

            ' c is reset to 0 so the headings land in columns 1 to 4; with r now 5, the headings
            ' sit directly below the four title rows.
            c = 0
            r += 1
            '-------------------heading

            c += 1
            ExcelWorkSheet.Cells(r, c).Value = "S.NO."
            FormatRow(r, c, ExcelWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            c += 1
            ExcelWorkSheet.Cells(r, c).Value = "NAME"
            FormatRow(r, c, ExcelWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)


            c += 1
            ExcelWorkSheet.Cells(r, c).Value = "MOBILE"
            FormatRow(r, c, ExcelWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            c += 1
            ExcelWorkSheet.Cells(r, c).Value = "PHONE"
            FormatRow(r, c, ExcelWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            Dim sn As Integer = 1
            ' Each phDt row adds one sheet row. A "date" marker row puts only its edate in column
            ' A and takes no serial number, so the sequence date, A, B, date, C numbers A, B and C
            ' as 1, 2 and 3.
            For Each dr As DataRow In phDt.Rows
                ' Appending String.Empty turns a DBNull mf10 into "", so rows without a marker
                ' fall to the Else branch.
                If dr.Item("mf10") & String.Empty = "date" Then
                    str = Format(Convert.ToDateTime(dr.Item("edate")), "dd-MMM-yyyy")
                    r += 1
                    c = 1
                    ExcelWorkSheet.Cells(r, c).Value = str
                Else
                    ' The serial number is stored as text because str is a String.
                    str = sn
                    r += 1
                    c = 1
                    ExcelWorkSheet.Cells(r, c).Value = str
                    '----------
                    str = dr.Item("cname")
                    c += 1
                    ExcelWorkSheet.Cells(r, c).Value = str
                    '----------
                    '----------END
                    str = dr.Item("mobile") & String.Empty
                    c += 1
                    ExcelWorkSheet.Cells(r, c).Value = str
                    '----------
                    '----------END
                    str = dr.Item("phone") & String.Empty
                    c += 1
                    ExcelWorkSheet.Cells(r, c).Value = str
                    sn += 1
                End If


            Next
            '-----------------------
            r += 1
            c = 0
            c += 1


            c += 1

            ' Auto -fit the coloumns so that all the text are properly visible.
            '=========================================AUTO FIT=======================
            c += 1
            ' Fitting the columns after all rows are written sizes each one to its longest value.
            ExcelWorkSheet.Columns.AutoFit()
            'prepared biliing software
            '-----------------------
            r += 3
            c = 0
            c += 1
            ' The footer lands four rows below the last data row, one step after the loop plus
            ' three, leaving three blank rows in between.
            ExcelWorkSheet.Cells(r, 1).FONT.Name = "Courier New"
            ExcelWorkSheet.Cells(r, 1).Value = "Our software: Nimbus 09000000000"
            FormatRow_Merge(r, 1, ExcelWorkSheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            If Open = "excel" Then
                xlsWorkbook.SaveAs(ExcelFilename)
                xlsApp.Visible = True
            ElseIf Open = "pdf" Then
                ' The PDF covers pages 1 to 10 at minimum quality, includes document properties,
                ' ignores print areas and opens when done; this branch saves no .xls and does not
                ' quit Excel.
                ExcelWorkSheet.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, fpath, Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else
                xlsWorkbook.SaveAs(ExcelFilename)
                xlsApp.Quit()

            End If
            releaseObject(xlsApp)
            releaseObject(xlsWorkbook)
            releaseObject(ExcelWorkSheet)
        Catch ex As Exception
            ' Any failure shows the full exception text; Finally still clears the references and
            ' restores the cursor.
            MsgBox(ex.ToString)
        Finally
            xlsApp = Nothing
            xlsWorkbook = Nothing
            ExcelWorkSheet = Nothing
            c = 0
            r = 0

            Me.Cursor = Cursors.Default
        End Try
        ' The wait forms close after the Try block, so they close on both success and error
        ' because Catch does not rethrow.
        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub

    ''' <summary>
    ''' pp selects the output: "view" opens the preview, "print" sends to the printer, and any other
    ''' value goes to Export_ADDRESSBOOK, which is followed by Email_send only for "email".
    ''' </summary>
    Sub Report_LEDGER_ADDRESSBOOK(ByVal pp As String)
        Dim PrintDoc As New PrintDocument
        Dim str As String = String.Empty
        ' The handler is attached before preview or Print, so each page requested is drawn by
        ' report_LEDGER_ADDRESSBOOK_Print.
        AddHandler PrintDoc.PrintPage, AddressOf report_LEDGER_ADDRESSBOOK_Print
        rowPerPage = 45
        ' Each row prints three lines against 45 lines per page, and CLng rounds to the nearest
        ' whole number, so a page is added when it rounded down. For example, 100 rows give
        ' 300 / 45 ≈ 6.67, which becomes 7 pages.
        modBillFormating.totalPage = CLng(myDt.Rows.Count * 3 / rowPerPage)
        ' totalPage is set before the empty check, so an empty myDt leaves it at 0.
        If modBillFormating.totalPage * rowPerPage < myDt.Rows.Count * 3 Then
            modBillFormating.totalPage += 1
        End If
        ' The row and page counters restart at 1 so a new run begins from the first record and
        ' first page.
        curRow = 1
        curPage = 1
        If myDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' The form stays disabled while the preview is open; the document is assigned only
                ' after the preview is shown and given this form and DGV.
                Me.Enabled = False
                PrintPriviewForm.totalPage = CInt(modBillFormating.totalPage)
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = PrintDoc
            ElseIf pp = "print" Then
                PrintDoc.Print()
            Else
                Export_ADDRESSBOOK(pp)
                If pp = "email" Then
                    Email_send()
                End If
            End If
        Else
            ' With no rows nothing is printed, and the form is re-enabled with focus on the grid.
            MsgBox("No record found")
            Me.Enabled = True
            DGV.Focus()
        End If
    End Sub
End Class
