' Builds an Excel worksheet that lists each student in the form's myDt table with contact fields
' and up to twelve subject names. Depending on the Open argument, it then saves the sheet as .xls,
' shows it in Excel, or exports it to PDF. Control runs in one pass: a wait overlay is shown, then
' a new workbook gets four banner rows, a heading row, one row per DataRow and a footer. The
' output step follows, and finally COM references go through releaseObject. Cell styling is
' delegated to FormatRow and FormatRow_Merge with StyleExcel values.
Imports System.Data.OleDb
Imports System.Environment
Imports System.IO
Partial Friend Class StudentListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Open chooses the output: "excel" saves and shows Excel, "pdf" exports the sheet to PDF, and
    ''' any other value saves the .xls and quits Excel.
    ''' </summary>
    Public Sub Export_SUBJECTLIST(ByVal Open As String)
        Dim strLine As String = String.Empty

        ' Close then Show re-displays the overlay, and Refresh paints it at once, because the
        ' Excel work below blocks the UI thread until the sub returns.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()

        ' The message labels are set and repainted here for the same reason: nothing repaints them
        ' while the export runs.
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()

        ' Creating the Application starts an Excel instance that stays hidden unless the "excel"
        ' branch sets Visible.
        Dim oExcel As New Microsoft.Office.Interop.Excel.Application
        Dim oBook As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim oSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim row = 0
        Dim col = 1

        ' Hour, minute and second are not zero-padded, so an export at 14:05:09 gives a name
        ' ending "_14_5_9".
        Dim FilenameX As String = "ListWithSubject_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ' ExcelFilename is a class field, set before the Try so it already holds the path when a
        ' save branch runs; Pathx is the same path without an extension and is the PDF target.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & FilenameX & ".xls"

        Dim Pathx As String = My.Application.Info.DirectoryPath & "\reports\" & FilenameX
        Dim PdfFilename As String = String.Empty

        Try
            Me.Cursor = Cursors.WaitCursor

            'Start a new workbook
            oBook = oExcel.Workbooks.Add

            'Get the current active sheet
            oSheet = oBook.ActiveSheet

            ' Each of the four banner rows writes its text into column 2 and passes ColMerge to
            ' FormatRow with StyleExcel.Merge.
            Dim ColMerge As Integer = 7
            col = 1
            row = 1
            oSheet.Cells(row, ColMerge).MergeCells = True
            oSheet.Cells(row, 2).Value = compname
            FormatRow(row, ColMerge, oSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)

            row = row + 1
            oSheet.Cells(row, ColMerge).MergeCells = True
            oSheet.Cells(row, 2).Value = companyadd
            FormatRow(row, ColMerge, oSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            row = row + 1
            oSheet.Cells(row, ColMerge).MergeCells = True
            oSheet.Cells(row, 2).Value = companyAdd1 & " " & companyAdd2
            FormatRow(row, ColMerge, oSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            row = row + 1
            oSheet.Cells(row, ColMerge).MergeCells = True
            strLine = "STUDENT LIST WITH SUBJECT"
            oSheet.Cells(row, 2).Value = strLine
            FormatRow(row, ColMerge, oSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' col and row both point to column 1 here, so only that column is autofitted now; the
            ' whole sheet is refitted again after the data.
            CType(oSheet, Microsoft.Office.Interop.Excel._Worksheet).Range(oSheet.Cells(row, col), oSheet.Cells(row, 1)).EntireColumn.AutoFit()

            ' The headings go in row 5; col restarts at 0 and is incremented before each write, so
            ' the nineteen headings fill columns 1 to 19.
            col = 0
            row = row + 1

            col = col + 1
            oSheet.Cells(row, col).Value = "S.NO."
            FormatRow(row, col, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            oSheet.Cells(row, col).Value = "STUDENT NAME"
            FormatRow(row, col, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            oSheet.Cells(row, col).Value = "MOBILE"
            FormatRow(row, col, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)


            col = col + 1
            oSheet.Cells(row, col).Value = "F.MOBILE"
            FormatRow(row, col, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            oSheet.Cells(row, col).Value = "ADDRESS 1"
            FormatRow(row, col, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            oSheet.Cells(row, col).Value = "ADDRESS 2"
            FormatRow(row, col, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            oSheet.Cells(row, col).Value = "CITY"
            FormatRow(row, col, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)


            col = col + 1
            oSheet.Cells(row, col).Value = "SUBJECT 1"
            FormatRow(row, col, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            oSheet.Cells(row, col).Value = "SUBJECT 2"
            FormatRow(row, col, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            oSheet.Cells(row, col).Value = "SUBJECT 3"
            FormatRow(row, col, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            oSheet.Cells(row, col).Value = "SUBJECT 4"
            FormatRow(row, col, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            oSheet.Cells(row, col).Value = "SUBJECT 5"
            FormatRow(row, col, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            oSheet.Cells(row, col).Value = "SUBJECT 6"
            FormatRow(row, col, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            oSheet.Cells(row, col).Value = "SUBJECT 7"
            FormatRow(row, col, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            oSheet.Cells(row, col).Value = "SUBJECT 8"
            FormatRow(row, col, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            oSheet.Cells(row, col).Value = "SUBJECT 9"
            FormatRow(row, col, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            oSheet.Cells(row, col).Value = "SUBJECT 10"
            FormatRow(row, col, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            oSheet.Cells(row, col).Value = "SUBJECT 11"
            FormatRow(row, col, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            oSheet.Cells(row, col).Value = "SUBJECT 12"
            FormatRow(row, col, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            ' SNO is a running count from 1, independent of any value in the data; data rows start
            ' at row 6. Each DataRow writes nineteen cells in the heading order, so a new field
            ' needs a matching heading to keep the columns aligned.
            Dim SNO As Integer = 1
            For Each ro As DataRow In myDt.Rows
                strLine = SNO
                row = row + 1
                col = 1
                oSheet.Cells(row, col).Value = strLine

                ' sname is assigned without appending String.Empty, so a DBNull there fails the
                ' conversion and jumps to the Catch, ending the export.
                strLine = ro.Item("sname")
                col = col + 1
                oSheet.Cells(row, col).Value = strLine

                ' Appending String.Empty turns a DBNull field into an empty string instead of an
                ' exception.
                strLine = ro.Item("mobile") & String.Empty
                col = col + 1
                oSheet.Cells(row, col).Value = strLine

                strLine = ro.Item("fmobile") & String.Empty
                col = col + 1
                oSheet.Cells(row, col).Value = strLine

                strLine = ro.Item("padd") & String.Empty
                col = col + 1
                oSheet.Cells(row, col).Value = strLine

                strLine = ro.Item("padd1") & String.Empty
                col = col + 1
                oSheet.Cells(row, col).Value = strLine

                strLine = ro.Item("city") & String.Empty
                col = col + 1
                oSheet.Cells(row, col).Value = strLine


                strLine = ro.Item("subName1") & String.Empty
                col = col + 1
                oSheet.Cells(row, col).Value = strLine

                strLine = ro.Item("subName2") & String.Empty
                col = col + 1
                oSheet.Cells(row, col).Value = strLine

                strLine = ro.Item("subName3") & String.Empty
                col = col + 1
                oSheet.Cells(row, col).Value = strLine

                strLine = ro.Item("subName4") & String.Empty
                col = col + 1
                oSheet.Cells(row, col).Value = strLine

                strLine = ro.Item("subName5") & String.Empty
                col = col + 1
                oSheet.Cells(row, col).Value = strLine

                strLine = ro.Item("subName6") & String.Empty
                col = col + 1
                oSheet.Cells(row, col).Value = strLine

                strLine = ro.Item("subName7") & String.Empty
                col = col + 1
                oSheet.Cells(row, col).Value = strLine

                strLine = ro.Item("subName8") & String.Empty
                col = col + 1
                oSheet.Cells(row, col).Value = strLine

                strLine = ro.Item("subName9") & String.Empty
                col = col + 1
                oSheet.Cells(row, col).Value = strLine

                strLine = ro.Item("subName10") & String.Empty
                col = col + 1
                oSheet.Cells(row, col).Value = strLine

                strLine = ro.Item("subName11") & String.Empty
                col = col + 1
                oSheet.Cells(row, col).Value = strLine

                strLine = ro.Item("subName12") & String.Empty
                col = col + 1
                oSheet.Cells(row, col).Value = strLine

                SNO = SNO + 1
            Next


            row = row + 1
            col = 0

            col = col + 1
            col = col + 1
            col = col + 1

            ' Autofitting after the data has been written sizes every column to its longest value,
            ' headings and rows included.
            oSheet.Columns.AutoFit()

            ' The footer goes four rows below the last data row: with 10 students the last data
            ' row is 15, and 15 + 1 + 3 puts the footer at row 19. With no rows it lands at row 9.
            row = row + 3
            col = 0
            col = col + 1

            oSheet.Cells(row, 1).FONT.Name = "Courier New"
            oSheet.Cells(row, 1).Value = "Our software: Waves 01234567890"
            FormatRow_Merge(row, 1, oSheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            If Open = "excel" Then
                oBook.SaveAs(ExcelFilename)
                oExcel.Visible = True
            ElseIf Open = "pdf" Then
                ' The arguments request minimum quality, include document properties, ignore print
                ' areas, export pages 1 to 10 only, and open the PDF after publishing. In this
                ' branch the workbook is not saved and Quit is not called.
                CType(oSheet, Microsoft.Office.Interop.Excel._Worksheet).ExportAsFixedFormat(Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, Pathx, Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else
                oBook.SaveAs(ExcelFilename)
                ' Quitting right after the save leaves no Excel window for the user in this
                ' default branch.
                oExcel.Quit()
            End If

            ' These calls run only when every step above succeeded. After an exception, the
            ' Finally block only clears the local variables.
            releaseObject(oExcel)
            releaseObject(oBook)
            releaseObject(oSheet)

        Catch ex As Exception
            ' The full exception text is shown, and the rest of the export is abandoned.
            MsgBox(ex.ToString)
        Finally
            oExcel = Nothing
            oBook = Nothing
            oSheet = Nothing
            col = Nothing
            row = Nothing
            ' The cursor is restored in the Finally block, so a failed export does not leave the
            ' wait cursor showing.
            Me.Cursor = Cursors.Default
        End Try
        ' The wait forms close after the Try block, which catches every Exception, so they close
        ' whether or not the export succeeded.
        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub

End Class
