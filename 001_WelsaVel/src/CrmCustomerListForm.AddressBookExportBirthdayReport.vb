' Builds customer-list outputs from the form's data table myDt. One is an Excel address book that
' can be saved, shown or published as PDF. The other is a birthday ledger that can be previewed,
' printed, exported or emailed. The export fills a new workbook with a heading block, a
' column-heading row and one numbered row per record, then acts on its Open argument. The birthday
' report picks its rows, sizes the pages and hands a PrintDocument to the preview form or the
' printer, so repDt, rowPerPage, totalPage, curRow and curPage must be set before its page handler
' runs.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop
Partial Public Class CrmCustomerListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Open chooses the result: "excel" saves the workbook and leaves Excel visible, "pdf"
    ''' publishes the sheet without saving the workbook, and any other value saves it and quits
    ''' Excel.
    ''' </summary>
    Sub Export_ADDRESSBOOK(ByVal Open As String)
        Dim appexcel As excel.Application
        Dim wb As excel.Workbook
        Dim ws As excel.Worksheet
        Dim row As Integer, col As Integer
        Dim mfilename As String
        Dim mFullFilename As String
        Dim strsql As String = String.Empty
        Dim Str As String = String.Empty
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()


        appexcel = New excel.Application
        wb = Nothing
        ws = Nothing
        col = 0
        row = 1
        ' The date and the hour, minute and second are joined into the name, so exports made in
        ' different seconds get different files.
        mfilename = "AddressBook" & "_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ExcelFilename = My.Application.Info.DirectoryPath + "\reports\" + mfilename + ".xls"
        ' The PDF export is given this path without an extension, while the Excel save uses
        ' ExcelFilename.
        mFullFilename = My.Application.Info.DirectoryPath + "\reports\" + mfilename
        strsql = String.Empty
        Try
            Cursor = Cursors.WaitCursor
            wb = appexcel.Workbooks.Add()
            ws = wb.ActiveSheet
            Dim maxcol As Integer = 7
            col = 1
            row = 1
            ' Rows 1 to 4 form the heading block: company name, address, the two further address
            ' lines and the report title.
            ws.Cells(row, maxcol).MergeCells = True
            ws.Cells(row, 2).Value = compname 'Company Name
            FormatRow(row, maxcol, ws, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)
            row = row + 1
            ws.Cells(row, maxcol).MergeCells = True
            ws.Cells(row, 2).Value = companyadd
            FormatRow(row, maxcol, ws, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            row = row + 1
            ws.Cells(row, maxcol).MergeCells = True
            ws.Cells(row, 2).Value = companyAdd1 + " " + companyAdd2
            FormatRow(row, maxcol, ws, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            row = row + 1
            ws.Cells(row, maxcol).MergeCells = True
            ' A comptype of "SCHOOL" gives "ADDRESS BOOK OF STUDENT", and any other value gives
            ' "ADDRESS BOOK OF CUSTOMER".
            Str = "ADDRESS BOOK OF " & IIf(comptype = "SCHOOL", "STUDENT", "CUSTOMER")
            ws.Cells(row, 2).Value = Str
            FormatRow(row, maxcol, ws, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            ws.Range(ws.Cells(row, col), ws.Cells(row, 1)).EntireColumn.AutoFit()
            ' col is reset so the seven headings fill columns 1 to 7 of row 5, matching the seven
            ' values written for each record.
            col = 0
            row = row + 1
            col = col + 1
            ws.Cells(row, col).Value = "S.NO."
            FormatRow(row, col, ws, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver)
            col = col + 1
            ws.Cells(row, col).Value = "NAME"
            FormatRow(row, col, ws, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver)
            col = col + 1
            ws.Cells(row, col).Value = "MOBILE"
            FormatRow(row, col, ws, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver)
            col = col + 1
            ws.Cells(row, col).Value = "PHONE"
            FormatRow(row, col, ws, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver)
            col = col + 1
            ws.Cells(row, col).Value = "ADDRESS 1"
            FormatRow(row, col, ws, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver)
            col = col + 1
            ws.Cells(row, col).Value = "ADDRESS 2"
            FormatRow(row, col, ws, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver)
            col = col + 1
            ws.Cells(row, col).Value = "CITY"
            FormatRow(row, col, ws, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver)
            Dim count As Integer = 1
            ' Each record becomes one row under the headings, and count supplies the serial
            ' number. With three records, rows 6, 7 and 8 get serial numbers 1, 2 and 3.
            For Each dr As DataRow In myDt.Rows
                Str = count
                row = row + 1
                col = 1
                ws.Cells(row, col).Value = Str
                Str = dr.Item("cname")
                col = col + 1
                ws.Cells(row, col).Value = Str
                ' Concatenating with String.Empty turns a DBNull field into empty text, so missing
                ' contact details leave blank cells.
                Str = dr.Item("mobile") & String.Empty
                col = col + 1
                ws.Cells(row, col).Value = Str
                Str = dr.Item("phone") & String.Empty
                col = col + 1
                ws.Cells(row, col).Value = Str
                Str = dr.Item("add1") & String.Empty
                col = col + 1
                ws.Cells(row, col).Value = Str
                Str = dr.Item("add2") & String.Empty
                col = col + 1
                ws.Cells(row, col).Value = Str
                Str = dr.Item("city") & String.Empty
                col = col + 1
                ws.Cells(row, col).Value = Str
                count = count + 1
            Next
            row = row + 1
            col = 0
            col = col + 1
            col = col + 1
            col = col + 1
            ws.Columns.AutoFit()
            ' The footer sits four rows below the last record. With ten records the data ends at
            ' row 15, so the footer goes in row 19.
            row = row + 3
            col = 0
            col = col + 1
            ws.Cells(row, 1).FONT.Name = "Courier New"
            ws.Cells(row, 1).Value = "Our software: Northwind 01234567890"
            FormatRow_Merge(row, 1, ws, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            If Open = "excel" Then
                wb.SaveAs(ExcelFilename)
                appexcel.Visible = True
            ElseIf Open = "pdf" Then
                ' Only pages 1 to 10 are published, and Excel opens the PDF when it is done.
                ws.ExportAsFixedFormat(Type:=Excel.XlFixedFormatType.xlTypePDF, Filename:=mFullFilename, Quality:=Excel.XlFixedFormatQuality.xlQualityMinimum, IncludeDocProperties:=True, IgnorePrintAreas:=True, From:=1, To:=10, OpenAfterPublish:=True)
            Else
                wb.SaveAs(ExcelFilename)
                appexcel.Quit()
            End If
            ' Each COM object is released once the output has been handed off.
            releaseObject(appexcel)
            releaseObject(wb)
            releaseObject(ws)
        Catch ex As Exception
            MsgBox(ex.ToString)
            ' On failure the error is shown, the workbook is closed without saving and Excel is
            ' quit, so no hidden Excel instance is left running.
            If wb IsNot Nothing Then wb.Close(False)
            appexcel.Quit()
        Finally
            appexcel = Nothing
            wb = Nothing
            ws = Nothing
            col = 0
            row = Nothing
            Me.Cursor = Cursors.Default
        End Try
        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub
    ''' <summary>
    ''' pp is "view" for the preview form, "print" for the default printer, or any other value,
    ''' which is passed to Export_BIRTHDAYS.
    ''' </summary>
    Sub Report_LEDGER_BIRTHDAY(ByVal pp As String)
        Dim pd As New PrintDocument
        Dim aname As String = String.Empty
        ' The page handler draws each page from repDt, using curRow and curPage.
        AddHandler pd.PrintPage, AddressOf report_LEDGER_BIRTHDAY_Print
        rowPerPage = 45
        ' Answering Yes limits the report to records whose dob is a valid date.
        reply = MsgBox("Only Print Records Have Birthdate", vbYesNo)
        If reply = vbYes Then
            dtPrint = True
        Else
            dtPrint = False
        End If
        repDt = New DataTable
        ' Clone copies only the columns, and ImportRow then adds the matching rows to this new
        ' table.
        repDt = myDt.Clone
        If dtPrint Then
            For Each dr As DataRow In myDt.Rows
                If IsDate(dr.Item("dob")) Then
                    repDt.ImportRow(dr)

                End If
            Next
        Else
            repDt = New DataTable
            ' Without filtering, repDt refers to the same table as myDt rather than a copy.
            repDt = myDt
        End If

        ' If totalPage stores whole numbers, the division can round down. With 100 rows, 100/45 is
        ' about 2.22, stored as 2; since 2 × 45 = 90 is less than 100, the check raises it to 3.
        totalPage = repDt.Rows.Count / rowPerPage
        If (totalPage * rowPerPage) < repDt.Rows.Count Then
            totalPage = totalPage + 1
        End If
        ' Both counters restart at 1 so the handler begins at the first row on page one.
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' The form stays disabled while the preview is open, and the preview form receives
                ' this form and the grid.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = pd
            ElseIf pp = "print" Then
                pd.Print()
            Else
                Export_BIRTHDAYS(pp)
                ' After an email export the mail is sent and the method returns.
                If pp = "email" Then
                    Email_send()
                    Exit Sub
                End If
            End If
        Else
            ' With no rows to report, the form is re-enabled and focus goes back to the grid.
            MsgBox("No record found")
            Me.Enabled = True
            DGV.Focus()
        End If
    End Sub

End Class
