' Draws a student phonebook as printed pages and exports it to an Excel workbook, and prepares and
' dispatches the address-book report. The print handler runs once per page and relies on the
' fields curRow, curPage, totalPage and rowPerPage. These must be set before the PrintDocument
' raises PrintPage, as Report_LEDGER_ADDRESSBOOK does for its own handler, because each call
' resumes from the values the previous page left. The export walks the same myDt rows into a sheet
' through Excel Interop, then saves it, shows it or publishes a PDF, depending on the requested
' mode. The report dispatcher chooses between preview, direct print and export followed by
' optional email.
Imports System.IO
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Drawing.Text
Imports MimeKit
Partial Friend Class StudentListForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each call draws one page: page counter, company header, title, column headings, then data
    ''' rows from curRow until rowPerPage rows are drawn or myDt ends. Layout uses a left edge of 50
    ''' and a width of 750, so ruled lines and right-aligned text end at 800.
    ''' </summary>
    Public Sub report_LEDGER_PHONEBOOK_Print(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)
        Dim RowCount As Integer
        Dim myPen As Pen
        Dim myfont As Font
        Dim myBrush As SolidBrush
        Dim ptFrom As Point
        Dim ptTo As Point
        Dim Y As Double
        Dim myStr As String
        Dim myStr1 As String
        Dim Sz As New SizeF
        Dim Pt As Point


        myStr1 = String.Empty
        myStr = String.Empty
        ' The page counter is drawn only for multi-page jobs and is right-aligned: its x is 50
        ' plus 750 minus the text width, so a 120-wide string starts at 680 and ends at 800.
        If totalPage > 1 Then
            myStr = "Page : " & curPage & " of " & totalPage
            myfont = New Font("Courier New", 10, FontStyle.Regular)
            Sz = e.Graphics.MeasureString(myStr, myfont)
            myBrush = New SolidBrush(Color.Black)
            Pt = New Point(50 + (750 - Sz.Width), 10)
            e.Graphics.DrawString(myStr, myfont, myBrush, Pt)
        End If

        Y = 30

        'Print HEADER
        myfont = New Font("Times New Roman", 24, FontStyle.Bold)
        Sz = e.Graphics.MeasureString(compname, myfont)
        myBrush = New SolidBrush(Color.Blue)
        ' Centred text starts at 50 plus half the free width; a 300-wide company name starts at 50
        ' + 225 = 275.
        Pt = New Point(50 + (750 - Sz.Width) / 2, Y)
        e.Graphics.DrawString(compname, myfont, myBrush, Pt)
        myfont = New Font("Arial", 10, FontStyle.Regular)

        Y = Y + 40

        Sz = e.Graphics.MeasureString(companyadd, myfont)
        myBrush = New SolidBrush(Color.Black)
        Pt = New Point(50 + (750 - Sz.Width) / 2, Y)
        e.Graphics.DrawString(companyadd, myfont, myBrush, Pt)


        Y = Y + 20

        Sz = e.Graphics.MeasureString(companyAdd1, myfont)
        myBrush = New SolidBrush(Color.Black)
        Pt = New Point(50 + (750 - Sz.Width) / 2, Y)
        e.Graphics.DrawString(companyAdd1, myfont, myBrush, Pt)

        Y = Y + 20

        Sz = e.Graphics.MeasureString(compphon, myfont)
        myBrush = New SolidBrush(Color.Black)
        Pt = New Point(50 + (750 - Sz.Width) / 2, Y)
        e.Graphics.DrawString(compphon, myfont, myBrush, Pt)

        Y = Y + 30
        myStr = "PHONEBOOK OF STUDENT"
        myfont = New Font("Courier New", 14, FontStyle.Bold)
        Sz = e.Graphics.MeasureString(myStr, myfont)
        myBrush = New SolidBrush(Color.Black)
        Pt = New Point(50 + (750 - Sz.Width) / 2, Y)
        e.Graphics.DrawString(myStr, myfont, myBrush, Pt)

        myPen = New Pen(Color.Black, 1)

        'Bar Name ,Print Bar option
        Y = Y + 25
        ptFrom = New Point(50, Y)
        ptTo = New Point(800, Y)
        e.Graphics.DrawLine(myPen, ptFrom, ptTo)


        Y = Y + 10

        myfont = New Font("Courier New", 12, FontStyle.Bold)
        myStr = "S.NO."
        Sz = e.Graphics.MeasureString(myStr, myfont)
        myBrush = New SolidBrush(Color.Black)
        Pt = New Point(50, Y)
        e.Graphics.DrawString(myStr, myfont, myBrush, Pt)

        myStr = "STUDENT NAME"
        Sz = e.Graphics.MeasureString(myStr, myfont)
        myBrush = New SolidBrush(Color.Black)
        Pt = New Point(120, Y)
        e.Graphics.DrawString(myStr, myfont, myBrush, Pt)

        myStr = "MOBILE"
        Sz = e.Graphics.MeasureString(myStr, myfont)
        myBrush = New SolidBrush(Color.Black)
        Pt = New Point(420, Y)
        e.Graphics.DrawString(myStr, myfont, myBrush, Pt)

        myStr = "F.MOBILE"
        Sz = e.Graphics.MeasureString(myStr, myfont)
        myBrush = New SolidBrush(Color.Black)
        Pt = New Point(550, Y)
        e.Graphics.DrawString(myStr, myfont, myBrush, Pt)

        'Bar Name ,Print Bar option
        Y = Y + 20
        ptFrom = New Point(50, Y)
        ptTo = New Point(800, Y)
        e.Graphics.DrawLine(myPen, ptFrom, ptTo)

        ' Stepping back 15 means the loop's first +18 places the first row 3 units below the
        ' heading rule.
        Y = Y - 15

        Dim myFont1 As New Font("Arial", 12, FontStyle.Bold)


        Dim cnt As Integer
        cnt = 0
        ' RowCount is 1-based, hence the Rows(RowCount - 1) index. curRow carries the starting row
        ' over from the previous page, and cnt counts only this page's rows.
        For RowCount = curRow To myDt.Rows.Count
            Dim temprow As DataRow
            temprow = myDt.Rows(RowCount - 1)
            myfont = New Font("Arial", 8, FontStyle.Regular)
            cnt = cnt + 1
            Y = Y + 18
            myStr = RowCount
            Sz = e.Graphics.MeasureString(myStr, myfont)
            myBrush = New SolidBrush(Color.Black)
            ' The serial number is right-aligned inside a 50-wide column ending at x = 100.
            Pt = New Point(50 + (50 - Sz.Width), Y)
            e.Graphics.DrawString(myStr, myfont, myBrush, Pt)

            ' Appending an empty string turns a DBNull name into an empty string, and names are
            ' cut to 25 characters so they stay clear of the MOBILE column at 420.
            myStr = Mid(temprow.Item("Sname") & "", 1, 25)
            myStr = Mid(myStr, 1, 40)
            Sz = e.Graphics.MeasureString(myStr, myfont)
            myBrush = New SolidBrush(Color.Black)
            Pt = New Point(120, Y)
            e.Graphics.DrawString(myStr, myfont, myBrush, Pt)


            myStr = temprow.Item("mobile") & ""
            Sz = e.Graphics.MeasureString(myStr, myfont)
            myBrush = New SolidBrush(Color.Black)
            Pt = New Point(420, Y)
            e.Graphics.DrawString(myStr, myfont, myBrush, Pt)


            myStr = temprow.Item("fmobile") & ""
            Sz = e.Graphics.MeasureString(myStr, myfont)
            myBrush = New SolidBrush(Color.Black)
            Pt = New Point(550, Y)
            e.Graphics.DrawString(myStr, myfont, myBrush, Pt)

            ' When the page is full, the next row number is saved in curRow so the following
            ' PrintPage call resumes there. If myDt runs out first, curRow is left unchanged.
            If cnt >= rowPerPage Then
                curRow = RowCount + 1
                Exit For
            End If
        Next
        Y = Y + 25
        ptFrom = New Point(50, Y)
        ptTo = New Point(800, Y)
        e.Graphics.DrawLine(myPen, ptFrom, ptTo)

        ' Whether more pages follow is decided by comparing curPage with totalPage, not by whether
        ' rows remain. curPage is incremented before the "Continue on Page" text, so the text
        ' shows the next page number. Exit Sub skips the end-of-document footer.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            Y = Y + 10
            myfont = New Font("Arial", 10, FontStyle.Regular)
            myStr = "Continue on Page " & curPage
            Sz = e.Graphics.MeasureString(myStr, myfont)
            myBrush = New SolidBrush(Color.Black)
            Pt = New Point(50 + (750 - Sz.Width), Y)
            e.Graphics.DrawString(myStr, myfont, myBrush, Pt)
            Exit Sub
        End If
        Y = Y + 10
        myfont = New Font("Arial", 10, FontStyle.Bold)

        Y = Y + 1
        myfont = New Font("Arial", 7, FontStyle.Regular)

        myStr = "**** End of document ****"
        Sz = e.Graphics.MeasureString(myStr, myfont)
        myBrush = New SolidBrush(Color.Black)
        Pt = New Point(50 + (750 - Sz.Width), Y)
        e.Graphics.DrawString(myStr, myfont, myBrush, Pt)

        ' PrintReportDateTime selects the stamp: "N" prints none, "D" prints the date only and "T"
        ' prints the date with time. The stamp is left-aligned on the same line as the end marker.
        If Setting.PrintReportDateTime <> "N" Then
            If Setting.PrintReportDateTime = "D" Then
                myStr = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf Setting.PrintReportDateTime = "T" Then
                myStr = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If


            Sz = e.Graphics.MeasureString(myStr, myfont)
            myBrush = New SolidBrush(Color.Black)
            Pt = New Point(50, Y)
            e.Graphics.DrawString(myStr, myfont, myBrush, Pt)
        End If
        ' Clearing HasMorePages on the last page ends the print job.
        e.HasMorePages = False
    End Sub

    ''' <summary>
    ''' The Open argument selects the output. "excel" saves the workbook and makes Excel visible,
    ''' "pdf" publishes the sheet as a PDF, and any other value saves the workbook and quits Excel.
    ''' Errors are reported in a message box, and the wait forms are closed after the Try block in
    ''' either case.
    ''' </summary>
    Public Sub Export_PHONEBOOK(ByVal Open As String)
        Dim SN As String
        SN = String.Empty
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()

        'Open excel sheet
        Dim oExcel As New Microsoft.Office.Interop.Excel.Application
        Dim oBook As Microsoft.Office.Interop.Excel.Workbook
        Dim oSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim CCol, CRow As Integer
        CCol = 0
        CRow = 1
        Dim FileName As String
        ' The name combines Now.Date's culture-dependent string with hour, minute and second. The
        ' path is kept in the ExcelFilename field rather than a local, so it is still available
        ' after this method returns.
        FileName = "PhoneBook_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & FileName & ".xls"
        Dim PdfPath As String
        PdfPath = My.Application.Info.DirectoryPath & "\reports\" & FileName
        Dim strXml1 As String = String.Empty
        Try
            Me.Cursor = Cursors.WaitCursor
            oBook = oExcel.Workbooks.Add()
            oSheet = oBook.ActiveSheet
            ' EndColumn 4 matches the four data columns: serial, name, mobile and phone.
            Dim EndColumn As Integer = 4


            '###################### MAKE HEADING OF PHONE BOOK XLS FILE ############################

            CCol = 1
            CRow = 1
            ' Each heading line writes its text into column 2 and passes row and EndColumn to
            ' FormatRow with the Merge style. Rows 1 to 4 therefore hold the company name, both
            ' address lines and the title.
            oSheet.Cells(CRow, EndColumn).MergeCells = True
            oSheet.Cells(CRow, 2).Value = compname
            SharedExport.FormatRow(CRow, EndColumn, oSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 13)
            CRow = CRow + 1

            oSheet.Cells(CRow, EndColumn).MergeCells = True
            oSheet.Cells(CRow, 2).Value = companyadd
            SharedExport.FormatRow(CRow, EndColumn, oSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            CRow = CRow + 1

            oSheet.Cells(CRow, EndColumn).MergeCells = True
            oSheet.Cells(CRow, 2).Value = companyAdd1 & " " & CompanyModule.companyAdd2
            SharedExport.FormatRow(CRow, EndColumn, oSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            CRow = CRow + 1

            oSheet.Cells(CRow, EndColumn).MergeCells = True
            strXml1 = "PHONE BOOK OF STUDENT"
            oSheet.Cells(CRow, 2).Value = strXml1
            SharedExport.FormatRow(CRow, EndColumn, oSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            ' CCol is 1 here, so this range is column A alone and only that column is autofitted.
            oSheet.Range(oSheet.Cells(CRow, CCol), oSheet.Cells(CRow, 1)).EntireColumn.AutoFit()

            '###################### ADD HEADING ROW OF COLUMN NAMES TO XLS FILE & FORMAT IT ############################
            CCol = 0
            CRow = CRow + 1

            CCol = CCol + 1
            oSheet.Cells(CRow, CCol).Value = "S.NO."
            SharedExport.FormatRow(CRow, CCol, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            CCol = CCol + 1
            oSheet.Cells(CRow, CCol).Value = "STUDENT NAME"
            SharedExport.FormatRow(CRow, CCol, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)


            CCol = CCol + 1
            oSheet.Cells(CRow, CCol).Value = "MOBILE"
            SharedExport.FormatRow(CRow, CCol, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            CCol = CCol + 1
            ' Unlike the printed page, which shows fmobile as F.MOBILE, the export's fourth column
            ' is filled from the phone field.
            oSheet.Cells(CRow, CCol).Value = "PHONE"
            SharedExport.FormatRow(CRow, CCol, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)


            '--------------------------------------------------------------
            Dim Scount As Integer
            Dim myrow2 As DataRow
            Scount = 1

            ' Every row of myDt is written with no paging, numbered from 1 by Scount. With four
            ' heading rows and one column-heading row, the first student lands on row 6.
            For Each myrow2 In myDt.Rows
                strXml1 = Scount

                CRow = CRow + 1
                CCol = 1
                oSheet.Cells(CRow, CCol).Value = strXml1

                strXml1 = myrow2.Item("Sname")
                CCol = CCol + 1
                oSheet.Cells(CRow, CCol).Value = strXml1

                ' Appending String.Empty turns DBNull mobile and phone values into empty cells.
                strXml1 = myrow2.Item("mobile") & String.Empty
                CCol = CCol + 1
                oSheet.Cells(CRow, CCol).Value = strXml1

                strXml1 = myrow2.Item("phone") & String.Empty
                CCol = CCol + 1
                oSheet.Cells(CRow, CCol).Value = strXml1
                Scount = Scount + 1
            Next


            CRow = CRow + 1
            CCol = 0

            'Set Column Width
            CCol = CCol + 1
            CCol = CCol + 1
            CCol = CCol + 1
            ' AutoFit runs after all data is written, so column widths follow the longest value in
            ' each column.
            oSheet.Columns.AutoFit()
            '+++++++++++++++++++ MAKE FOOTER OF XLS file ***********************************************888
            CRow = CRow + 3
            CCol = 0
            CCol = CCol + 1
            oSheet.Cells(CRow, 1).FONT.Name = "Courier New"
            oSheet.Cells(CRow, 1).Value = "Our software: Sample Soft 00000 00000"
            SharedExport.FormatRow_Merge(CRow, 1, oSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            If Open = "excel" Then
                oBook.SaveAs(ExcelFilename)
                oExcel.Visible = True
            ElseIf Open = "pdf" Then

                ' The arguments ask for a PDF at minimum quality, with document properties
                ' included, print areas ignored, pages 1 to 10 only, and the file opened after
                ' publishing.
                oSheet.ExportAsFixedFormat(Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, PdfPath, Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)

            Else
                oBook.SaveAs(ExcelFilename)

                oExcel.Quit()
            End If
            ' The COM references are passed to releaseObject here and then set to Nothing in the
            ' Finally block.
            releaseObject(oExcel)
            releaseObject(oBook)
            releaseObject(oSheet)

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            oExcel = Nothing
            oBook = Nothing
            oSheet = Nothing
            CCol = 0
            CRow = 0
            Me.Cursor = Cursors.Default
        End Try
        ' These closes sit outside the Try, so the wait screen is dismissed after a caught error
        ' as well.
        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub

    ''' <summary>
    ''' Sets up paging for the address-book handler and routes pp. "view" opens the preview, "print"
    ''' prints at once, and any other value goes to Export_ADDRESSBOOK, with "email" also calling
    ''' Email_send afterwards.
    ''' </summary>
    Sub Report_LEDGER_ADDRESSBOOK(ByVal pp As String)
        Dim pd As New System.Drawing.Printing.PrintDocument
        Dim savePath As String
        savePath = String.Empty
        AddHandler pd.PrintPage, AddressOf report_LEDGER_ADDRESSBOOK_Print
        rowPerPage = 45
        ' totalPage is the row count times four over 45; one more page is added only when
        ' totalPage times 45 is still below the plain row count. With no rows it is 0, and the
        ' empty branch below runs.
        totalPage = ((myDt.Rows.Count * 4) / rowPerPage)
        If totalPage * rowPerPage < myDt.Rows.Count Then totalPage = totalPage + 1
        ' Resetting curRow and curPage makes every job start from the first row and page 1,
        ' whatever an earlier job left behind.
        curRow = 1
        curPage = 1
        If myDt.Rows.Count > 0 Then

            If pp = "view" Then
                ' The form is disabled while the preview is open. The preview is given this form
                ' and DGV as FromForm and FromFormFocus, and the document is assigned last, after
                ' those settings.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = pd
            ElseIf pp = "print" Then
                pd.Print()
            Else
                Export_ADDRESSBOOK(pp)
                If pp = "email" Then
                    Email_send()
                End If
            End If
        Else
            ' With no rows, nothing is printed or exported, and the form is re-enabled with focus
            ' returned to the grid.
            MsgBox("No record found")
            Me.Enabled = True
            DGV.Focus()

        End If
    End Sub

End Class
