' Builds an address-book worksheet in Excel from the rows of myDt, and prepares a birthday ledger
' report for preview, printing or export. Export_ADDRESSBOOK drives Excel through COM interop
' while a wait overlay is shown. It writes four title rows, a header row, one row per DataRow and
' a footer, then saves, shows or exports the result as PDF. Report_LEDGER_BIRTHDAY fills the
' class-level repDt, totalPage, curRow and curPage fields and attaches
' report_LEDGER_BIRTHDAY_Print before previewing or printing. For other modes it hands off to
' Export_BIRTHDAYS.
Imports System.IO
Imports Microsoft.Office.Interop

Partial Public Class ComplainListForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Open selects the outcome: "excel" saves the .xls and leaves Excel visible, "pdf" exports the
    ''' sheet without saving a workbook, and any other value saves the .xls and quits Excel.
    ''' </summary>
    Public Sub Export_ADDRESSBOOK(ByVal Open As String)
        Dim tStr As String = String.Empty
        ' Closing before showing resets the overlay if it is already open, and Refresh paints it
        ' before the Excel work ties up the UI thread.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()
        Dim oXL As Excel.Application
        oXL = New Excel.Application

        Dim oWB As Excel.Workbook
        Dim oSheet As Excel.Worksheet

        Dim iCol As Integer = 0
        Dim iRow As Integer = 1

        Dim FileName As String
        Dim FullPath As String
        ' The name carries the date plus unpadded hour, minute and second, so 14:05:09 gives
        ' "_14_5_9", and two exports in the same second get the same name.
        FileName = "AddressBook_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second

        ' ExcelFilename is a class-level field, so the path outlives this call; FullPath has no
        ' extension and is used only by the PDF export.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & FileName & ".xls"
        FullPath = My.Application.Info.DirectoryPath & "\reports\" & FileName
        Dim pdfFilename As String = String.Empty



        Try


            Cursor = Cursors.WaitCursor
            oWB = oXL.Workbooks.Add
            oSheet = oWB.ActiveSheet


            'top heading

            Dim totCol As Integer = 7
            ' Each title row writes its text into column 2 and is styled by FormatRow across
            ' totCol = 7 columns, matching the seven data columns.
            iCol = 1
            iRow = 1
            oSheet.Cells(iRow, totCol).MergeCells = True
            oSheet.Cells(iRow, 2).Value = compname
            SharedExport.FormatRow(iRow, totCol, oSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 13)
            iRow = iRow + 1
            oSheet.Cells(iRow, totCol).MergeCells = True
            oSheet.Cells(iRow, 2).Value = companyadd
            SharedExport.FormatRow(iRow, totCol, oSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            iRow = iRow + 1
            oSheet.Cells(iRow, totCol).MergeCells = True
            oSheet.Cells(iRow, 2).Value = companyAdd1 + " " + companyAdd2
            SharedExport.FormatRow(iRow, totCol, oSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            iRow = iRow + 1
            oSheet.Cells(iRow, totCol).MergeCells = True
            ' comptype "SCHOOL" gives "ADDRESS BOOK OF STUDENT"; any other value gives "ADDRESS
            ' BOOK OF CUSTOMER".
            tStr = "ADDRESS BOOK OF " & IIf(comptype = "SCHOOL", "STUDENT", "CUSTOMER")

            oSheet.Cells(iRow, 2).Value = tStr

            SharedExport.FormatRow(iRow, totCol, oSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)


            ' Both ends of the range are column 1, so only that column is autofitted here.
            oSheet.Range(oSheet.Cells(iRow, iCol), oSheet.Cells(iRow, 1)).EntireColumn.AutoFit()

            ' The header row lands on row 5, below the four title rows, with one header cell in
            ' each of columns 1 to 7.
            iCol = 0
            iRow = iRow + 1
            iCol = iCol + 1
            oSheet.Cells(iRow, iCol).Value = "S.NO."
            SharedExport.FormatRow(iRow, iCol, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            iCol = iCol + 1
            oSheet.Cells(iRow, iCol).Value = "NAME"
            SharedExport.FormatRow(iRow, iCol, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            iCol = iCol + 1
            oSheet.Cells(iRow, iCol).Value = "MOBILE"
            SharedExport.FormatRow(iRow, iCol, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            iCol = iCol + 1
            oSheet.Cells(iRow, iCol).Value = "PHONE"
            SharedExport.FormatRow(iRow, iCol, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            iCol = iCol + 1
            oSheet.Cells(iRow, iCol).Value = "ADDRESS 1"
            SharedExport.FormatRow(iRow, iCol, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            iCol = iCol + 1
            oSheet.Cells(iRow, iCol).Value = "ADDRESS 2"
            SharedExport.FormatRow(iRow, iCol, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            iCol = iCol + 1
            oSheet.Cells(iRow, iCol).Value = "CITY"
            SharedExport.FormatRow(iRow, iCol, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            Dim counter As Integer = 1
            ' Data starts at row 6, and counter numbers the rows 1, 2, 3 in the order they appear
            ' in myDt.
            For Each dr As DataRow In myDt.Rows
                tStr = counter
                iRow = iRow + 1
                iCol = 1

                oSheet.Cells(iRow, iCol).Value = tStr

                tStr = dr("cname")
                iCol = iCol + 1
                oSheet.Cells(iRow, iCol).Value = tStr

                ' Appending String.Empty turns a DBNull field into an empty string; cname at the
                ' line above is assigned without this.
                tStr = dr("mobile") & String.Empty
                iCol = iCol + 1
                oSheet.Cells(iRow, iCol).Value = tStr

                tStr = dr("phone") & String.Empty
                iCol = iCol + 1
                oSheet.Cells(iRow, iCol).Value = tStr

                tStr = dr("add1") & String.Empty
                iCol = iCol + 1
                oSheet.Cells(iRow, iCol).Value = tStr

                tStr = dr("add2") & String.Empty
                iCol = iCol + 1
                oSheet.Cells(iRow, iCol).Value = tStr

                tStr = dr("city") & String.Empty
                iCol = iCol + 1
                oSheet.Cells(iRow, iCol).Value = tStr

                counter = counter + 1
            Next
            iRow = iRow + 1
            iCol = 0

            iCol = iCol + 1
            iCol = iCol + 1
            iCol = iCol + 1

            ' Autofitting after the data is written sizes every column to its longest value.
            oSheet.Columns.AutoFit()

            iCol = 0
            ' With the extra increment above, the footer sits four rows below the last record, so
            ' 10 records on rows 6 to 15 put it on row 19.
            iRow = iRow + 3
            iCol = iCol + 1
            oSheet.Cells(iRow, 1).FONT.Name = "Courier New"
            oSheet.Cells(iRow, 1).Value = "Our software: Sample Soft 0000000000"
            SharedExport.FormatRow_Merge(iRow, 1, oSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)


            If (Open = "excel") Then
                oWB.SaveAs(ExcelFilename)
                oXL.Visible = True
            ElseIf (Open = "pdf") Then
                ' Only the active sheet is exported, limited to pages 1 to 10, with document
                ' properties included and print areas ignored, and the PDF opens after publishing.
                oSheet.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, FullPath, Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else
                oWB.SaveAs(ExcelFilename)

                oXL.Quit()

            End If

            releaseObject(oXL)
            releaseObject(oWB)
            releaseObject(oSheet)

        Catch ex As Exception
            ' The error is shown, then the workbook is closed without saving and Excel is quit.
            MsgBox(ex.ToString)
            If oWB IsNot Nothing Then oWB.Close(False)
            oXL.Quit()
            releaseObject(oSheet)
            releaseObject(oWB)
            releaseObject(oXL)
        Finally
            oXL = Nothing
            oWB = Nothing
            oSheet = Nothing
            iCol = 0
            iRow = 0
            Cursor = Cursors.Default

        End Try

        ' The wait forms close after the Try block whether the export succeeded or failed.
        pleasewaitform.Close()
        WaitShadow.Close()

    End Sub

    ''' <summary>
    ''' pp selects "view" or "print"; any other value goes to Export_BIRTHDAYS, and "email" also
    ''' triggers Email_send.
    ''' </summary>
    Public Sub Report_LEDGER_BIRTHDAY(ByVal pp As String)
        Dim pd As New Printing.PrintDocument
        Dim tStr As String = String.Empty
        AddHandler pd.PrintPage, AddressOf report_LEDGER_BIRTHDAY_Print
        ' 45 rows per page drives the page count below.
        rowPerPage = 45

        reply = MsgBox("Only Print Records Have Birthdate", MsgBoxStyle.YesNo)
        If reply = vbYes Then
            dtPrint = True
        Else
            dtPrint = False
        End If
        repDt = New DataTable
        ' Clone copies only the schema, so ImportRow can add copies of rows whose dob IsDate
        ' accepts; DBNull or unparseable dates are skipped.
        repDt = myDt.Clone
        If dtPrint Then
            For Each dr As DataRow In myDt.Rows
                If IsDate(dr("dob")) Then
                    repDt.ImportRow(dr)
                End If
            Next

        Else
            repDt = New DataTable
            ' Without filtering, repDt refers to myDt itself rather than a copy.
            repDt = myDt
        End If

        ' The check below adds a page when the division came out too small. If totalPage holds
        ' whole numbers, 100 rows gives 2.22, stored as 2, and since 90 < 100 it becomes 3.
        totalPage = repDt.Rows.Count / rowPerPage
        If totalPage * rowPerPage < repDt.Rows.Count Then totalPage = totalPage + 1
        ' Printing starts from the first row on page 1.
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then
            If pp = "view" Then

                ' The form stays disabled while the preview is open, and assigning Document last
                ' makes the control render the pages through the PrintPage handler.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = Me.DGV

                PrintPriviewForm.PrintPreviewControl1.Document = pd

            ElseIf pp = "print" Then

                pd.Print()

            Else

                Export_BIRTHDAYS(pp)
                If pp = "email" Then Email_send()


            End If

        Else

            ' With no rows there is nothing to show, so the form is re-enabled and focus goes back
            ' to the grid.
            MsgBox("No record found")
            Me.Enabled = True
            Me.DGV.Focus()

        End If

    End Sub

End Class
