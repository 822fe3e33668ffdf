' Two routines of the customer list form turn customer records into a phone book workbook and an
' address book report. Export_PHONEBOOK drives Excel through COM interop. It writes company header
' rows, four column headings and one row per record of phDt, then saves, shows or publishes the
' sheet according to its argument. Report_LEDGER_ADDRESSBOOK resets the form-level page counters
' and sends the work to preview, printing, or Export_ADDRESSBOOK with an optional email. During
' the Excel export a wait overlay covers the form and is closed once the export ends.
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports System
Imports Microsoft.Office.Interop
Imports System.IO
Imports Google.Apis.Gmail.v1.Data


Partial Public Class CrmCustomerListForm
    Inherits System.Windows.Forms.Form

    Public Sub Export_PHONEBOOK(ByVal Open As String)
        Dim str As String = String.Empty
        WaitShadow.Close()
        ' Show and Refresh make the overlay paint before the long Excel work ties up the UI
        ' thread.
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()


        Dim XcelApp As New Excel.Application
        Dim XcelBk As Excel.Workbook = Nothing
        Dim XcelWs As Excel.Worksheet = Nothing
        Dim colY As Integer = 0
        Dim rowX As Integer = 1

        ' Time parts are not zero-padded, so 14:05:09 gives "_14_5_9".
        Dim Filename As String = "PhoneBook_" + CStr(Now.Date) + "_" + CStr(Now.Hour) + "_" + CStr(Now.Minute) + "_" + CStr(Now.Second)
        ' ExcelFilename is a class field, so the saved path is still available after this method
        ' returns.
        ExcelFilename = My.Application.Info.DirectoryPath + "\reports\" + Filename + ".xls"
        Dim pdfname As String = My.Application.Info.DirectoryPath + "\reports\" + Filename

        Dim title As String = String.Empty

        Try
            Me.Cursor = Cursors.WaitCursor

            XcelBk = XcelApp.Workbooks.Add
            XcelWs = XcelBk.ActiveSheet

            Dim maxcolumn As Integer = 4

            colY = 1
            rowX = 1
            ' The first four rows are title rows formatted across maxcolumn columns, and 4 matches
            ' the four headings written below.
            XcelWs.Cells(rowX, maxcolumn).MergeCells = True
            XcelWs.Cells(rowX, 2).Value = compname
            Call FormatRow(rowX, maxcolumn, XcelWs, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)

            rowX += 1
            XcelWs.Cells(rowX, maxcolumn).MergeCells = True
            XcelWs.Cells(rowX, 2).Value = companyadd
            Call FormatRow(rowX, maxcolumn, XcelWs, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)


            rowX += 1
            XcelWs.Cells(rowX, maxcolumn).MergeCells = True
            XcelWs.Cells(rowX, 2).Value = companyAdd1 & " " & companyAdd2
            Call FormatRow(rowX, maxcolumn, XcelWs, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)


            rowX += 1
            XcelWs.Cells(rowX, maxcolumn).MergeCells = True
            ' IIf picks "STUDENT" when comptype is "SCHOOL" and "CUSTOMER" for every other value.
            str = "PHONE BOOK OF " & IIf(comptype = "SCHOOL", "STUDENT", "CUSTOMER")
            XcelWs.Cells(rowX, 2).Value = str
            Call FormatRow(rowX, maxcolumn, XcelWs, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            XcelWs.Range(XcelWs.Cells(rowX, colY), XcelWs.Cells(rowX, 1)).EntireColumn.AutoFit()

            ' colY starts at 0 and is incremented before each heading, so the headings fill
            ' columns 1 to 4.
            colY = 0
            rowX += 1
            colY += 1
            XcelWs.Cells(rowX, colY).Value = "S.NO."
            Call FormatRow(rowX, colY, XcelWs, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            colY += 1
            XcelWs.Cells(rowX, colY).Value = "NAME"
            Call FormatRow(rowX, colY, XcelWs, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            colY += 1
            XcelWs.Cells(rowX, colY).Value = "MOBILE"
            Call FormatRow(rowX, colY, XcelWs, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            colY += 1
            XcelWs.Cells(rowX, colY).Value = "PHONE"
            Call FormatRow(rowX, colY, XcelWs, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            Dim n As Integer = 1
            For Each ro As DataRow In phDt.Rows
                ' Appending String.Empty turns a DBNull field into an empty string, so the test
                ' cannot throw. A "date" row acts as a separator: only column 1 gets its edate as
                ' day-month-year, and n is not advanced, so serial numbers count customer rows
                ' only.
                If ro("mf10") & String.Empty = "date" Then
                    str = Format(Convert.ToDateTime(ro("edate")), "dd-MMM-yyyy")
                    rowX += 1
                    colY = 1
                    XcelWs.Cells(rowX, colY).Value = str
                Else

                    str = CStr(n)
                    rowX += 1
                    colY = 1
                    XcelWs.Cells(rowX, colY).Value = str

                    str = ro("cname") & String.Empty
                    colY += 1
                    XcelWs.Cells(rowX, colY).Value = str

                    str = ro("mobile") & String.Empty
                    colY += 1
                    XcelWs.Cells(rowX, colY).Value = str

                    str = ro("phone") & String.Empty
                    colY += 1
                    XcelWs.Cells(rowX, colY).Value = str

                    n += 1
                End If
            Next

            rowX += 1
            colY = 0
            colY += 1
            colY += 1
            colY += 1
            ' AutoFit runs after all data is written, so each column width follows its longest
            ' value.
            XcelWs.Columns.AutoFit()

            ' Three rows are skipped before the footer line is written in column 1.
            rowX += 3
            colY = 0

            colY += 1
            XcelWs.Cells(rowX, 1).FONT.Name = "Courier New"
            XcelWs.Cells(rowX, 1).Value = "Our software: Example Soft 0000000000"
            Call FormatRow_Merge(rowX, 1, XcelWs, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            ' "excel" saves the workbook and shows Excel, and "pdf" publishes the sheet and opens
            ' it. Any other value saves only, then quits this Excel.
            If Open = "excel" Then
                XcelBk.SaveAs(ExcelFilename)
                XcelApp.Visible = True
            ElseIf Open = "pdf" Then
                XcelWs.ExportAsFixedFormat(Type:=Excel.XlFixedFormatType.xlTypePDF, Filename:=pdfname, Quality:=Excel.XlFixedFormatQuality.xlQualityMinimum, IncludeDocProperties:=True, IgnorePrintAreas:=True, From:=1, To:=10, OpenAfterPublish:=True)
            Else
                XcelBk.SaveAs(ExcelFilename)

                XcelApp.Quit()
            End If
            ' releaseObject is applied to each of the three COM references on the success path.
            releaseObject(XcelApp)
            releaseObject(XcelBk)
            releaseObject(XcelWs)
        Catch ex As Exception
            MsgBox(ex.ToString())
            ' On failure the workbook is closed without saving, and Excel is quit so no hidden
            ' instance is left running.
            If XcelBk IsNot Nothing Then XcelBk.Close(False)
            XcelApp.Quit()

        Finally

            ' The Finally block clears the references and restores the cursor whether or not the
            ' export failed.
            XcelApp = Nothing
            XcelBk = Nothing
            XcelWs = Nothing
            colY = 0
            rowX = 0
            Me.Cursor = Cursors.Default
        End Try
        ' These lines run after the Try, and the Catch does not rethrow, so the overlay also
        ' closes after an error.
        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub
    Public Sub Report_LEDGER_ADDRESSBOOK(ByVal pp As String)
        Dim aPrintDocument As New Printing.PrintDocument
        Dim Mstr As String = String.Empty
        AddHandler aPrintDocument.PrintPage, New Printing.PrintPageEventHandler(AddressOf Me.report_LEDGER_ADDRESSBOOK_Print)
        rowPerPage = 45

        ' Each record is counted as four lines against 45 lines per page.
        totalPage = myDt.Rows.Count * 4 / rowPerPage
        If totalPage * rowPerPage < myDt.Rows.Count Then
            totalPage = totalPage + 1
        End If
        curRow = 1
        curPage = 1
        ' An empty table shows a message and re-enables the form instead of producing output.
        If myDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' This form stays disabled while preview is open, and the preview form is given
                ' this form and DGV to return to.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = aPrintDocument
            ElseIf pp = "print" Then
                aPrintDocument.Print()
            Else
                ' Any value other than "view" or "print" is passed to Export_ADDRESSBOOK
                ' unchanged, and "email" also sends a message afterwards.
                Call Export_ADDRESSBOOK(pp)
                If pp = "email" Then
                    Call Email_send()
                End If
            End If
        Else
            MsgBox("No record found")
            Me.Enabled = True
            DGV.Focus()
        End If
    End Sub


End Class
