' Builds a party-wise cash and credit summary in a new Excel workbook through Office Interop. It
' writes the company heading, then one row per "main" row of repDt, then a totals row. It sets the
' shared ExcelFilename field and adds each row's amounts to the form-level totCash/subCash and
' totCr/subCr fields. A wait form is shown for the whole run, and the Open argument decides
' whether the workbook is shown, saved as PDF, or saved and closed.
Partial Public Class DoctorReportForm
    Inherits System.Windows.Forms.Form

#Region "Export Summary"


    Sub ReportExport_Summary(ByVal Open As String)

        Dim StrHeader As String = String.Empty
        ' WaitShadow is closed before it is shown again, so a repeat call starts with a fresh
        ' overlay; ShadoAlign is then called with pleasewaitform before its two message labels are
        ' set.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()

        ' Microsoft.Office.Interop.Excel Objects
        Dim exapp As New Microsoft.Office.Interop.Excel.Application
        ' These start as Nothing so the Catch block can test exbook before closing it.
        Dim exbook As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim exsheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing

        Dim r As Integer = 0
        Dim c As Integer = 1

        Dim cl1 As String

        Dim ExcelFilePath As String
        ' Hour, minute and second are not zero-padded, so a run at 9:05:07 ends the name with
        ' _9_5_7; the seconds keep two exports in the same minute from sharing a name.
        Dim ReportName As String = "Summary_" & Format(DateAndTime.Now, "dd-MM-yyyy") _
                                   & "_" & DateAndTime.Now.Hour _
                                   & "_" & DateAndTime.Now.Minute _
                                   & "_" & DateAndTime.Now.Second
        ExcelFilename = My.Application.Info.DirectoryPath + "\reports\" + ReportName + ".xls"
        ' The same base name without an extension is used as the PDF target; the Excel export adds
        ' its own extension.
        ExcelFilePath = My.Application.Info.DirectoryPath + "\reports\" + ReportName
        Dim StrBrch As String = String.Empty

        Try
            Me.Cursor = Cursors.WaitCursor
            ' Workbooks.Add creates a blank workbook, and its active sheet receives every cell
            ' written below.
            exbook = exapp.Workbooks.Add
            exsheet = exbook.ActiveSheet()


            'Report Heading
            Dim cols As Integer = 6
            r = 1
            c = 1

            exsheet.Cells(r, cols).MergeCells = True
            exsheet.Cells(r, 2).Value = CompanyModule.compname
            FormatRow(r, cols, exsheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)
            r = r + 1
            exsheet.Cells(r, cols).MergeCells = True
            exsheet.Cells(r, 2).Value = CompanyModule.companyadd
            FormatRow(r, cols, exsheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            r = r + 1
            exsheet.Cells(r, cols).MergeCells = True
            exsheet.Cells(r, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            FormatRow(r, cols, exsheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            r = r + 1
            exsheet.Cells(r, cols).MergeCells = True

            ' The heading's first word comes from the doctor setting when myReportFor is "doctor",
            ' and from the patient setting for any other value.
            StrHeader = If(myReportFor = "doctor", setupmodule.Setting.DoctorNameHed, setupmodule.Setting.PatientNameHed) & " SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            exsheet.Cells(r, 2).Value = StrHeader
            FormatRow(r, cols, exsheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            exsheet.Range(exsheet.Cells(r, c), exsheet.Cells(r, 1)).EntireColumn.AutoFit()

            'Heading - 1
            c = 0
            ' The column headings go on the row after the date-range heading and fill columns 1 to
            ' 6, matching cols.
            r = r + 1

            c = c + 1 'S.No
            exsheet.Cells(r, c).Value = "S.NO."
            FormatRow(r, c, exsheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            c = c + 1
            exsheet.Cells(r, c).Value = "PARTY NAME"
            FormatRow(r, c, exsheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            c = c + 1
            exsheet.Cells(r, c).Value = "CITY"
            FormatRow(r, c, exsheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            c = c + 1
            exsheet.Cells(r, c).Value = "CASH"
            FormatRow(r, c, exsheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            c = c + 1
            exsheet.Cells(r, c).Value = "CREDIT"
            FormatRow(r, c, exsheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            c = c + 1
            exsheet.Cells(r, c).Value = "TOTAL"
            FormatRow(r, c, exsheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' Rows whose tp is not "main" are skipped entirely, so they add nothing to the sheet
            ' or to the totals.
            For Each rw As DataRow In repDt.Rows

                If rw("tp") = "main" Then
                    r = r + 1
                    c = 0 'init

                    cl1 = CStr(rw("sno"))
                    c = c + 1
                    exsheet.Cells(r, c).Value = cl1 & " "
                    FormatRow(r, c, exsheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)


                    cl1 = CStr(rw("lname"))

                    c = c + 1
                    exsheet.Cells(r, c).Value = cl1
                    FormatRow(r, c, exsheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)


                    ' Only city is checked for DBNull; a null city becomes an empty cell.
                    If Not IsDBNull(rw("city")) Then
                        cl1 = CStr(rw("city"))
                    Else
                        cl1 = ""
                    End If
                    c = c + 1
                    exsheet.Cells(r, c).Value = cl1
                    FormatRow(r, c, exsheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)


                    ' Val turns a non-numeric value into 0, which shows as "-". With Setting.Deci
                    ' = 2 the format is "0.00", so 1500 shows as "1500.00".
                    If Val(rw("cash")) <> 0 Then
                        cl1 = Format(Val(rw("cash")), "0." & New String("0", Setting.Deci))
                    Else
                        cl1 = "-"
                    End If
                    c = c + 1
                    exsheet.Cells(r, c).Value = cl1
                    FormatRow(r, c, exsheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                    ' The unformatted amount is added to both running totals even when the cell
                    ' shows "-".
                    totCash = totCash + Val(rw("cash"))
                    subCash = subCash + Val(rw("cash"))

                    If Val(rw("final")) <> 0 Then
                        cl1 = Format(Val(rw("final")), "0." & New String("0", Setting.Deci))
                    Else
                        cl1 = "-"
                    End If
                    c = c + 1
                    exsheet.Cells(r, c).Value = cl1
                    FormatRow(r, c, exsheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                    ' The TOTAL column is always formatted, so a row with no cash and no credit
                    ' shows "0.00" (for Deci = 2) rather than "-".
                    cl1 = Format(Val(rw("cash")) + Val(rw("final")), "0." & New String("0", Setting.Deci))
                    c = c + 1
                    exsheet.Cells(r, c).Value = cl1
                    FormatRow(r, c, exsheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                    ' Credit totals come from the "final" column, the same value shown under
                    ' CREDIT.
                    totCr = totCr + Val(rw("final"))
                    subCr = subCr + Val(rw("final"))
                End If

            Next

            'total
            r = r + 1
            c = 0

            cl1 = "Totals : "
            ' The "Totals : " label goes in column 3 (under CITY), so the three sums land in
            ' columns 4 to 6 under CASH, CREDIT and TOTAL.
            c = c + 3
            exsheet.Cells(r, c).Value = cl1
            FormatRow(r, c, exsheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            cl1 = Format(totCash, "0." & New String("0", Setting.Deci))
            c = c + 1
            exsheet.Cells(r, c).Value = cl1
            FormatRow(r, c, exsheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            cl1 = Format(totCr, "0." & New String("0", Setting.Deci))
            c = c + 1
            exsheet.Cells(r, c).Value = cl1
            FormatRow(r, c, exsheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            cl1 = Format(totCash + totCr, "0." & New String("0", Setting.Deci))
            c = c + 1
            exsheet.Cells(r, c).Value = cl1
            FormatRow(r, c, exsheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)


            ' Columns are autofitted after all data is written, so the widths cover the longest
            ' party name and amount.
            exsheet.Columns.AutoFit()

            ' The footer sits two blank rows below the totals and is merged across three columns
            ' through FormatRow_Merge.
            r = r + 3
            c = 0

            c = c + 1
            exsheet.Cells(r, 1).FONT.Name = "Courier New"
            exsheet.Cells(r, 1).Value = "Our software: Waves 01234567890"
            FormatRow_Merge(r, 1, exsheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            ' "excel" saves and leaves Excel visible for the user. "pdf" publishes only this
            ' sheet, pages 1 to 10 at minimum quality, and lets Excel open it; the workbook itself
            ' is not saved. Any other value saves the file and quits Excel.
            If Open = "excel" Then
                exbook.SaveAs(ExcelFilename)
                exapp.Visible = True
            ElseIf Open = "pdf" Then
                exsheet.ExportAsFixedFormat(Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, ExcelFilePath, Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else
                exbook.SaveAs(ExcelFilename)
                exapp.Quit()
            End If

            ' COM references are handed to releaseObject only on the success path; the Catch block
            ' quits Excel instead.
            releaseObject(exapp)
            releaseObject(exbook)
            releaseObject(exsheet)

        Catch ex As Exception
            ' The full exception text is shown, then the workbook is closed without saving so
            ' Excel can quit with no save prompt.
            MsgBox(ex.ToString)
            If exbook IsNot Nothing Then exbook.Close(False)
            exapp.Quit()
        Finally

            ' Runs on both paths, clearing the local references and restoring the cursor whether
            ' or not the export failed.
            exapp = Nothing
            exbook = Nothing
            exsheet = Nothing

            r = 0
            c = 0
            Me.Cursor = Cursors.Default
        End Try
        ' Both wait forms are closed after the Try block, so they close after a caught error as
        ' well.
        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub

#End Region


End Class
