' Builds a party/group summary report from the rows of repDt in a new Excel workbook, then saves
' it as .xls, shows it in Excel, or exports it to PDF. ReportExport_GroupSummary writes a four-row
' company header, a heading row, one block of cells per data row chosen by its "tp" value, and a
' grand total row. Every cell is styled through SharedExport.FormatRow. The quantity column
' follows txtItem.Text, while the amount lands in column 5 in every row. Totals come from state
' held outside the method (tq, tf, tqf, totCash), and the wait forms stay up for the whole run.
Partial Public Class DailyPartyReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Open selects the output: "excel" saves the workbook and shows Excel, and "pdf" exports the
    ''' sheet. Any other value saves the .xls and quits Excel without showing it.
    ''' </summary>
    Sub ReportExport_GroupSummary(ByVal Open As String)
        Dim BillDate, acname, amt, narr, itemdesc, sr, vouno As String
        ' The overlay is closed and shown again, then aligned to pleasewaitform. Both stay up
        ' until the lines after the Try block close them.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)

        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()

        ' A new Excel instance is created for each export. It stays hidden unless the "excel"
        ' branch makes it visible.
        Dim excelApplication As New Microsoft.Office.Interop.Excel.Application
        Dim workbook As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim worksheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim C As Integer = 0
        Dim RowCount As Integer = 1
        ' The name carries the date and the time to the second, without zero padding, so 14:05:09
        ' gives "_14_5_9". Exports made in different seconds therefore get different files.
        Dim rptname As String = "PartySummary_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ' ExcelFilename is held outside this method and points into the reports folder under the
        ' application directory. ExcelFilename1 is the same path without an extension and is used
        ' only for the PDF export.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & rptname & ".xls"
        Dim ExcelFilename1 As String = My.Application.Info.DirectoryPath & "\reports\" & rptname
        Dim strname As String = ""
        Try
            Me.Cursor = Cursors.WaitCursor
            workbook = excelApplication.Workbooks.Add
            worksheet = workbook.ActiveSheet
            ' LastColumn is the table width: serial number, name, a spacer or city column,
            ' quantity and amount.
            Dim LastColumn As Integer = 5
            C = 1
            RowCount = 1
            ' Each of the four header rows puts its text in column 2 and styles the row up to
            ' LastColumn with the Merge style.
            worksheet.Cells(RowCount, LastColumn).MergeCells = True
            worksheet.Cells(RowCount, 2).Value = CompanyModule.compname
            SharedExport.FormatRow(RowCount, LastColumn, worksheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 13)

            RowCount = RowCount + 1
            worksheet.Cells(RowCount, LastColumn).MergeCells = True
            worksheet.Cells(RowCount, 2).Value = CompanyModule.companyadd
            SharedExport.FormatRow(RowCount, LastColumn, worksheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            RowCount = RowCount + 1
            worksheet.Cells(RowCount, LastColumn).MergeCells = True
            worksheet.Cells(RowCount, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            SharedExport.FormatRow(RowCount, LastColumn, worksheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            RowCount = RowCount + 1
            worksheet.Cells(RowCount, LastColumn).MergeCells = True
            ' Both dates use a fixed dd-MM-yyyy pattern, so the title does not depend on regional
            ' date settings.
            strname = "PARTY / GROUP SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            worksheet.Cells(RowCount, 2).Value = strname
            SharedExport.FormatRow(RowCount, LastColumn, worksheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' Only column 1 is auto-fitted here, although the header text sits in column 2. All
            ' columns are fitted again once the data is written.
            worksheet.Range(worksheet.Cells(RowCount, C), worksheet.Cells(RowCount, 1)).EntireColumn.AutoFit()
            ' C restarts at 0 for each row and is raised before every write, so it always names
            ' the column just written.
            C = 0
            RowCount = RowCount + 1
            C = C + 1
            worksheet.Cells(RowCount, C).Value = "S.NO."
            SharedExport.FormatRow(RowCount, C, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            C = C + 1
            worksheet.Cells(RowCount, C).Value = "GROUP NAME"
            SharedExport.FormatRow(RowCount, C, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            C = C + 1
            worksheet.Cells(RowCount, C).Value = ""
            SharedExport.FormatRow(RowCount, C, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ' "TOTAL QTY" and "QTY+FREE" get a column title, and any other text gets a blank cell,
            ' so AMOUNT stays in column 5 in every case.
            If txtItem.Text = "TOTAL QTY" Then
                C = C + 1
                worksheet.Cells(RowCount, C).Value = "QUANTITY"
                SharedExport.FormatRow(RowCount, C, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ElseIf txtItem.Text = "QTY+FREE" Then
                C = C + 1
                worksheet.Cells(RowCount, C).Value = "QTY+FREE"
                SharedExport.FormatRow(RowCount, C, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            Else
                C = C + 1
                worksheet.Cells(RowCount, C).Value = ""
                SharedExport.FormatRow(RowCount, C, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            End If
            C = C + 1
            worksheet.Cells(RowCount, C).Value = "AMOUNT"
            SharedExport.FormatRow(RowCount, C, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' Each row of repDt is handled by its "tp" value. A row whose value is not "ledger",
            ' "main" or "total" writes nothing.
            For Each dr As DataRow In repDt.Rows
                If dr("tp") = "ledger" Then
                    ' A ledger row opens a party block. It skips one blank row, then writes the
                    ' party name cut to 30 characters in column 2 and the city cut to 20 in column
                    ' 3, leaving column 1 empty.
                    RowCount = RowCount + 2
                    C = 0
                    strname = Mid(dr("lname"), 1, 30)
                    C = C + 2
                    worksheet.Cells(RowCount, C).Value = strname
                    SharedExport.FormatRow(RowCount, C, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White, 2)
                    ' Appending "" turns a DBNull city into an empty string before Mid cuts it.
                    strname = Mid(dr("city") & "", 1, 20)
                    C = C + 1
                    worksheet.Cells(RowCount, C).Value = strname
                    SharedExport.FormatRow(RowCount, C, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White, 2)

                ElseIf dr("tp") = "main" Then
                    ' A main row is written directly under the previous row, with serial number,
                    ' name, a blank column 3, the quantity cell and the amount.
                    RowCount = RowCount + 1
                    C = 0
                    strname = dr("sno")
                    C = C + 1
                    worksheet.Cells(RowCount, C).Value = strname
                    SharedExport.FormatRow(RowCount, C, worksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 2)
                    strname = dr("lname")
                    C = C + 1
                    worksheet.Cells(RowCount, C).Value = strname
                    SharedExport.FormatRow(RowCount, C, worksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 2)
                    C = C + 1
                    worksheet.Cells(RowCount, C).Value = ""
                    SharedExport.FormatRow(RowCount, C, worksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 2)
                    If txtItem.Text = "TOTAL QTY" Then
                        strname = dr("totqty")
                        C = C + 1
                        worksheet.Cells(RowCount, C).Value = strname
                        SharedExport.FormatRow(RowCount, C, worksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 2)
                    ElseIf txtItem.Text = "QTY+FREE" Then
                        ' The free quantity is appended only when it is nonzero: qty 10 with free
                        ' 2 gives "10+2", and with free 0 just "10".
                        strname = dr("qty") & (IIf(dr("free") <> 0, "+" & dr("free"), ""))
                        C = C + 1
                        worksheet.Cells(RowCount, C).Value = strname
                        SharedExport.FormatRow(RowCount, C, worksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 2)
                    Else
                        C = C + 1
                        worksheet.Cells(RowCount, C).Value = ""
                        SharedExport.FormatRow(RowCount, C, worksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 2)
                    End If
                    ' Val turns the field into a number, which is then formatted with Setting.Deci
                    ' decimal places. With Deci = 2 the pattern is "0.00", so 1234.5 is written as
                    ' "1234.50".
                    strname = Format(Val(dr("total")), "0." & New String("0", Setting.Deci))
                    C = C + 1
                    worksheet.Cells(RowCount, C).Value = strname
                    SharedExport.FormatRow(RowCount, C, worksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 2)
                    ' Only main rows add to totCash, using the raw total rather than the formatted
                    ' text. The grand total therefore sums the detail lines and does not count the
                    ' party totals a second time.
                    totCash = totCash + dr("total")
                ElseIf dr("tp") = "total" Then
                    ' A total row closes the party block, in red, with "Party Total" in column 2
                    ' followed by the party's totals.
                    RowCount = RowCount + 1
                    C = 0
                    strname = "Party Total"
                    C = C + 2
                    worksheet.Cells(RowCount, C).Value = strname
                    SharedExport.FormatRow(RowCount, C, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.White, 2)
                    ' In TOTAL QTY mode, column 3 is left blank and totqty goes into column 4,
                    ' matching the heading.
                    If txtItem.Text = "TOTAL QTY" Then
                        C = C + 1
                        worksheet.Cells(RowCount, C).Value = ""
                        SharedExport.FormatRow(RowCount, C, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.White, 2)
                        strname = (dr("totqty"))
                        C = C + 1
                        worksheet.Cells(RowCount, C).Value = strname
                        SharedExport.FormatRow(RowCount, C, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.White, 2)
                    ElseIf txtItem.Text = "QTY+FREE" Then
                        ' In QTY+FREE mode, column 3 shows the combined totqty only when the party
                        ' has free quantity. Column 4 shows the split form, so qty 10 with free 2
                        ' gives "10+2".
                        If dr("free") <> 0 Then
                            strname = (dr("totqty"))
                            C = C + 1
                            worksheet.Cells(RowCount, C).Value = strname
                            SharedExport.FormatRow(RowCount, C, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.White, 2)
                        Else
                            C = C + 1
                            worksheet.Cells(RowCount, C).Value = ""
                            SharedExport.FormatRow(RowCount, C, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.White, 2)
                        End If
                        strname = dr("qty") & (IIf(dr("free") <> 0, "+" & dr("free"), ""))
                        C = C + 1
                        worksheet.Cells(RowCount, C).Value = strname
                        SharedExport.FormatRow(RowCount, C, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.White, 2)
                    Else
                        ' With neither quantity mode, columns 3 and 4 are both blank, which keeps
                        ' the amount in column 5.
                        C = C + 1
                        worksheet.Cells(RowCount, C).Value = ""
                        SharedExport.FormatRow(RowCount, C, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.White, 2)
                        C = C + 1
                        worksheet.Cells(RowCount, C).Value = ""
                        SharedExport.FormatRow(RowCount, C, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.White, 2)
                    End If
                    strname = Format(Val(dr("total")), "0." & New String("0", Setting.Deci))
                    C = C + 1
                    worksheet.Cells(RowCount, C).Value = strname
                    SharedExport.FormatRow(RowCount, C, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.White, 2)
                End If
            Next
            ' The grand total row follows the last party block directly and mirrors the party
            ' total layout. Its quantities come from tqf, tq and tf, which are set outside this
            ' method.
            RowCount = RowCount + 1
            C = 0
            strname = "Totals : "
            C = C + 2
            worksheet.Cells(RowCount, C).Value = strname
            SharedExport.FormatRow(RowCount, C, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            If txtItem.Text = "TOTAL QTY" Then
                C = C + 1
                worksheet.Cells(RowCount, C).Value = ""
                SharedExport.FormatRow(RowCount, C, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
                strname = tqf
                C = C + 1
                worksheet.Cells(RowCount, C).Value = strname
                SharedExport.FormatRow(RowCount, C, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ElseIf txtItem.Text = "QTY+FREE" Then
                If tf <> 0 Then
                    strname = tqf
                    C = C + 1
                    worksheet.Cells(RowCount, C).Value = strname
                    SharedExport.FormatRow(RowCount, C, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
                Else
                    C = C + 1
                    worksheet.Cells(RowCount, C).Value = ""
                    SharedExport.FormatRow(RowCount, C, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
                End If
                ' This uses the same shape as the party rows: tq 50 with tf 5 gives "50+5", and
                ' with tf 0 just "50".
                strname = (tq) & (IIf(tf <> 0, "+" & tf, ""))
                C = C + 1
                worksheet.Cells(RowCount, C).Value = strname
                SharedExport.FormatRow(RowCount, C, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            Else
                C = C + 1
                worksheet.Cells(RowCount, C).Value = ""
                SharedExport.FormatRow(RowCount, C, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
                C = C + 1
                worksheet.Cells(RowCount, C).Value = ""
                SharedExport.FormatRow(RowCount, C, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            End If
            ' The quantity totals are cleared once written, so a later report does not start from
            ' these values.
            tq = 0
            tf = 0
            tqf = 0
            ' The grand amount uses the same Setting.Deci pattern as the per-row amounts.
            strname = Format(totCash, "0." & New String("0", Setting.Deci))
            C = C + 1
            worksheet.Cells(RowCount, C).Value = strname
            SharedExport.FormatRow(RowCount, C, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' Columns are fitted before the footer is written, so the footer text does not widen
            ' column 1.
            worksheet.Columns.AutoFit()
            ' The footer sits three rows below the grand totals, in Courier New, and is merged
            ' across columns by FormatRow_Merge.
            RowCount = RowCount + 3
            C = 0
            C = C + 1
            worksheet.Cells(RowCount, 1).FONT.Name = "Courier New"
            worksheet.Cells(RowCount, 1).Value = "Our software: Contoso 01234567890"
            SharedExport.FormatRow_Merge(RowCount, 1, worksheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)
            If Open = "excel" Then
                ' The workbook is stored under ExcelFilename before Excel is shown, so the copy
                ' the user sees already exists in the reports folder.
                workbook.SaveAs(ExcelFilename)
                excelApplication.Visible = True
            ElseIf Open = "pdf" Then
                ' The PDF covers the active sheet, pages 1 to 10, at minimum quality, with
                ' document properties included and print areas ignored. It opens once published
                ' and is written from ExcelFilename1, which has no extension.
                worksheet.ExportAsFixedFormat(Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, ExcelFilename1, Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else
                workbook.SaveAs(ExcelFilename)
                excelApplication.Quit()
            End If
            ' The COM references reach releaseObject only after the output step succeeds. On
            ' failure the Catch block closes Excel instead.
            releaseObject(excelApplication)
            releaseObject(workbook)
            releaseObject(worksheet)
        Catch ex As Exception
            ' Any failure is shown in a message box, and a hidden Excel is closed unsaved. The
            ' method then continues so the wait forms are still closed.
            MsgBox(ex.ToString)
            If Not excelApplication.Visible Then
                If workbook IsNot Nothing Then workbook.Close(False)
                excelApplication.Quit()
            End If
        Finally
            ' Clearing the references drops the method's hold on the COM objects whether or not
            ' the export succeeded. The cursor is restored here for the same reason.
            excelApplication = Nothing
            workbook = Nothing
            worksheet = Nothing
            C = Nothing
            RowCount = Nothing
            Me.Cursor = Cursors.Default
        End Try
        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub

End Class
