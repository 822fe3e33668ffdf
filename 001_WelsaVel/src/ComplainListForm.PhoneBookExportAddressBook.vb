' Builds contact reports for the form. Export_PHONEBOOK uses Excel interop to write a sheet from
' phDt: company heading rows, a four-column table with date separator rows, and a footer line. It
' then saves the workbook, shows it, or exports it to PDF. Report_LEDGER_ADDRESSBOOK works from
' myDt instead. It sets the form-level paging fields read by the PrintPage handler, then sends the
' report to preview, to the printer, or to Export_ADDRESSBOOK and email. Both methods rely on
' form-level state such as ExcelFilename, totalPage and the wait forms.
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.IO
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports WelsaVel.Controls
Partial Class ComplainListForm
    Inherits System.Windows.Forms.Form

    'for report
    ''' <summary>
    ''' Open chooses the output: "excel" saves the workbook and shows Excel, "pdf" writes a PDF of
    ''' the sheet, and any other value saves the workbook without showing it.
    ''' </summary>
    Public Sub Export_PHONEBOOK(ByVal Open As String)

        ' Missing.Value fills the optional interop arguments, so Excel applies its own defaults
        ' for Workbooks.Add and SaveAs.
        Dim missing As Object = System.Reflection.Missing.Value
        Dim ExcelApp As Excel.Application


        Dim ExcelWb As Excel.Workbook = Nothing
        Dim ExcelWs As Excel.Worksheet = Nothing
        Dim ExcelRow As Integer = 0
        Dim ExcelCol As Integer = 1

        Dim strline As String = String.Empty
        WaitShadow.Close()

        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()

        ExcelApp = New Excel.Application

        ' The name carries the date and the time to the second, so exports made in different
        ' seconds get different files. The .xls path goes into the form-level ExcelFilename, and
        ' the PDF path is built without an extension.
        Dim filenm As String = "PhoneBook_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second & ""
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & filenm & ".xls"
        Dim ExcelFilenamePDF As String = My.Application.Info.DirectoryPath & "\reports\" & filenm


        Try
            Cursor = Cursors.WaitCursor
            ExcelWb = ExcelApp.Workbooks.Add(missing)

            ExcelWs = ExcelWb.ActiveSheet

            Dim ColN As Integer = 4
            ' In this method ExcelLine counts worksheet rows and ExcelRow counts columns. ColN = 4
            ' matches the four table columns.
            ExcelRow = 1
            Dim ExcelLine As Integer = 1

            ExcelWs.Cells(ExcelLine, ColN).MergeCells = True
            ' Heading text is written to column 2, while FormatRow is given ColN (4) as its column
            ' argument.
            ExcelWs.Cells(ExcelLine, 2).Value = CompanyModule.compname
            SharedExport.FormatRow(ExcelLine, ColN, ExcelWs, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 13)
            ExcelLine += 1

            ExcelWs.Cells(ExcelLine, ColN).MergeCells = True
            ExcelWs.Cells(ExcelLine, 2).Value = CompanyModule.companyadd
            SharedExport.FormatRow(ExcelLine, ColN, ExcelWs, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            ExcelLine += 1

            ExcelWs.Cells(ExcelLine, ColN).MergeCells = True
            ExcelWs.Cells(ExcelLine, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            SharedExport.FormatRow(ExcelLine, ColN, ExcelWs, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            ExcelLine += 1

            ExcelWs.Cells(ExcelLine, ColN).MergeCells = True
            ' IIf picks STUDENT when comptype is "SCHOOL" and CUSTOMER for any other value.
            strline = "PHONE BOOK OF " & IIf(CompanyModule.comptype = "SCHOOL", "STUDENT", "CUSTOMER")
            ExcelWs.Cells(ExcelLine, 2).Value = strline
            SharedExport.FormatRow(ExcelLine, ColN, ExcelWs, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' ExcelRow is still 1 here, so this range is only the column A cell of the title row,
            ' and AutoFit sizes column A alone.
            ExcelWs.Range(ExcelWs.Cells(ExcelLine, ExcelRow), ExcelWs.Cells(ExcelLine, 1)).EntireColumn.AutoFit()

            ' Reset to 0 so that each += 1 below places the headings in columns 1 to 4.
            ExcelRow = 0
            ExcelLine += 1

            ExcelRow += 1
            ExcelWs.Cells(ExcelLine, ExcelRow).Value = "S.NO."
            SharedExport.FormatRow(ExcelLine, ExcelRow, ExcelWs, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            ExcelRow += 1
            ExcelWs.Cells(ExcelLine, ExcelRow).Value = "NAME"
            SharedExport.FormatRow(ExcelLine, ExcelRow, ExcelWs, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            ExcelRow += 1
            ExcelWs.Cells(ExcelLine, ExcelRow).Value = "MOBILE"
            SharedExport.FormatRow(ExcelLine, ExcelRow, ExcelWs, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            ExcelRow += 1
            ExcelWs.Cells(ExcelLine, ExcelRow).Value = "PHONE"
            SharedExport.FormatRow(ExcelLine, ExcelRow, ExcelWs, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            Dim SNO As Integer = 1
            ' A row whose mf10 is "date" becomes a separator line holding only its date, and it
            ' does not advance SNO. Rows date, a, b, date, c give a date line, 1, 2, another date
            ' line, then 3.
            For Each ro As DataRow In phDt.Rows
                If ro("mf10") & String.Empty = "date" Then
                    ' Convert.ToDateTime throws on a DBNull or unparsable edate, and the Catch
                    ' below reports the error.
                    strline = Format(Convert.ToDateTime(ro("edate")), "dd-MMM-yyyy")
                    ExcelLine += 1
                    ExcelRow = 1
                    ExcelWs.Cells(ExcelLine, ExcelRow).Value = strline
                Else
                    strline = SNO
                    ExcelLine += 1
                    ExcelRow = 1
                    ExcelWs.Cells(ExcelLine, ExcelRow).Value = strline
                    SNO += 1


                    ' Each value is assigned to the String strline before it is written, so the
                    ' cells receive text.
                    strline = ro("cname")
                    ExcelRow += 1
                    ExcelWs.Cells(ExcelLine, ExcelRow).Value = strline

                    strline = ro("mobile")
                    ExcelRow += 1
                    ExcelWs.Cells(ExcelLine, ExcelRow).Value = strline

                    strline = ro("phone")
                    ExcelRow += 1
                    ExcelWs.Cells(ExcelLine, ExcelRow).Value = strline

                End If
            Next


            ExcelLine += 1
            ExcelRow = 0

            ExcelRow += 1
            ExcelRow += 1
            ExcelRow += 1


            ' AutoFit runs after the data is written, so the widths fit the longest value in each
            ' column.
            ExcelWs.Columns.AutoFit()

            ' Together with the += 1 above, this puts the footer four rows below the last data
            ' row, leaving three blank rows.
            ExcelLine = ExcelLine + 3
            ExcelRow = 0

            ExcelRow += 1


            ExcelWs.Cells(ExcelLine, 1).FONT.Name = "Courier New"
            ExcelWs.Cells(ExcelLine, 1).Value = "Our software: Example Soft 01234567890"
            SharedExport.FormatRow_Merge(ExcelLine, 1, ExcelWs, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)


            ' "excel" saves the workbook and leaves Excel visible and running for the user. "pdf"
            ' writes only a PDF, and any other value saves the workbook silently.
            If Open = "excel" Then
                ExcelWb.SaveAs(ExcelFilename, missing, missing, missing, missing, missing, Microsoft.Office.Interop.Excel.XlSaveAsAccessMode.xlNoChange, missing, missing, missing, missing, missing)
                ExcelApp.Visible = True
            ElseIf Open = "pdf" Then

                ' The arguments keep document properties, ignore print areas, publish pages 1 to
                ' 10 only, and open the PDF after publishing.
                ExcelWs.ExportAsFixedFormat(Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF,
                                                ExcelFilenamePDF,
                                                Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityMinimum,
                                                True,
                                                True,
                                                1,
                                                10,
                                                True)
            Else
                ExcelWb.SaveAs(ExcelFilename, missing, missing, missing, missing, missing, Microsoft.Office.Interop.Excel.XlSaveAsAccessMode.xlNoChange, missing, missing, missing, missing, missing)

                ' Excel is quit only in this branch.
                ExcelApp.Quit()
            End If

            ' Releases the COM references so the interop objects are not held by this method.
            releaseObject(ExcelApp)
            releaseObject(ExcelWb)
            releaseObject(ExcelWs)

        Catch ex As Exception
            ' The full exception text is shown, then the workbook is closed without saving and
            ' Excel is quit before the references are released.
            MsgBox(ex.ToString)
            If ExcelWb IsNot Nothing Then ExcelWb.Close(False)
            ExcelApp.Quit()
            releaseObject(ExcelWs)
            releaseObject(ExcelWb)
            releaseObject(ExcelApp)
        Finally
            ' Finally runs on both paths, clearing the references and restoring the cursor set at
            ' the start of the Try.
            ExcelApp = Nothing
            ExcelWb = Nothing
            ExcelWs = Nothing
            ExcelRow = 0
            ExcelCol = 0
            Cursor = Cursors.Default
        End Try

        ' The wait forms are closed after the Try, so they close whether or not the export failed.
        pleasewaitform.Close()

        WaitShadow.Close()
    End Sub
    ''' <summary>
    ''' pp chooses the route: "view" opens the preview, "print" prints directly, and any other value
    ''' goes to Export_ADDRESSBOOK, with "email" also sending mail afterwards.
    ''' </summary>
    Public Sub Report_LEDGER_ADDRESSBOOK(ByVal pp As String)
        ' A new PrintDocument is made on each call, so its PrintPage handler is attached to it
        ' only once.
        Dim addbPRDOC As New PrintDocument

        Dim strline As String = String.Empty

        AddHandler addbPRDOC.PrintPage, AddressOf Me.report_LEDGER_ADDRESSBOOK_Print
        rowPerPage = 45

        ' Each record prints three lines at 45 lines a page, and the division is rounded to the
        ' nearest whole number, so a page is added when it rounded down: 100 records give 300 /
        ' 45, about 6.7, which becomes 7 pages.
        totalPage = (myDt.Rows.Count * 3) / rowPerPage
        If totalPage * rowPerPage < myDt.Rows.Count * 3 Then
            totalPage = totalPage + 1
        End If
        ' Reset before every run so paging starts from the first record and the first page.
        curRow = 1
        curPage = 1

        If myDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' The form stays disabled while the preview is open. The preview form is given
                ' this form and its grid, plus the page count and the document.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = Me.DGV
                PrintPriviewForm.PrintPreviewControl1.Document = addbPRDOC
            ElseIf pp = "print" Then
                addbPRDOC.Print()
            Else
                Export_ADDRESSBOOK(pp)

                ' Email_send is called only after Export_ADDRESSBOOK has returned.
                If pp = "email" Then
                    Email_send()
                End If
            End If

        Else
            ' With no records, nothing is printed or exported, and the form is re-enabled with
            ' focus returned to the grid.
            MsgBox("No record found")
            Me.Enabled = True
            Me.DGV.Focus()
        End If
    End Sub


End Class
