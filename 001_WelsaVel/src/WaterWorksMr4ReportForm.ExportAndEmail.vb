' Builds an Excel report from the rows in repDt and the class-level totals, and prepares an e-mail
' of a report file through WavesMailerForm. ReportExport starts Excel through COM and fills one
' new sheet from top to bottom: two title rows, a ten-column header row, one row for each DataRow
' whose "tp" is "row", and a totals row. It then leaves Excel open and visible for the user. repDt
' and the fields waterchg through cnt must hold matching data before it runs. Email_send fills in
' WavesMailerForm and disables this form. It attaches ExcelFilename to the mail, not anything
' ReportExport produces, and the two methods share no other state.
Partial Public Class WaterWorksMr4ReportForm
    Inherits System.Windows.Forms.Form

#Region "Get Report"
    ''' <summary>
    ''' Runs on the UI thread behind a wait cursor. Any exception is shown in a message box and not
    ''' rethrown, and Finally restores the default cursor either way.
    ''' </summary>
    Sub ReportExport()
        ' Creating the Application object starts a separate Excel process, which stays running
        ' because it is made visible at the end.
        Dim xlsApp As New Microsoft.Office.Interop.Excel.Application
        Dim xlsWorkBook As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim xlsWorkSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing

        ' col and row are 1-based indices into Excel's Cells collection.
        Dim col As Integer = 0
        Dim row As Integer = 1
        Dim xlfilename As String = My.Application.Info.DirectoryPath & "\reports\temp.xls"
        Dim xlnewfilename As String = String.Empty

        Try


            Me.Cursor = Cursors.WaitCursor

            ' Workbooks.Add makes a new blank workbook. ActiveSheet returns Object, so it is cast
            ' to Worksheet before use.
            xlsWorkBook = xlsApp.Workbooks.Add
            xlsWorkSheet = CType(xlsWorkBook.ActiveSheet, Microsoft.Office.Interop.Excel.Worksheet)
            'this function use to export datagrid data to Excel sheet
            '====================================================================================

            col = 1 '1st collumn

            row = 1

            ' The title text goes into column 2, while column 10 is what gets merged and passed to
            ' FormatRow. This keeps the title band as wide as the ten report columns.
            xlsWorkSheet.Cells(row, 10).MergeCells = True
            xlsWorkSheet.Cells(row, 2).Value = CompanyModule.compname
            FormatRow(row, 10, xlsWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)

            row += 1
            xlsWorkSheet.Cells(row, 10).MergeCells = True
            ' The "MMM-yy" format gives a three-letter month and a two-digit year for each end of
            ' the financial year range.
            xlsWorkSheet.Cells(row, 2).Value = "Report From " & (Format(financialyearfrom, "MMM-yy") & " To " & Format(financialyearto, "MMM-yy"))
            FormatRow(row, 10, xlsWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            'Adjust column width
            xlsWorkSheet.Range(xlsWorkSheet.Cells(row, col), xlsWorkSheet.Cells(row, 1)).EntireColumn.AutoFit()

            ' The header lands on row 3. Resetting col to 0 and then adding 1 puts the first
            ' heading in column 1, so the ten headings fill columns 1 through 10.
            col = 0
            row += 1
            'Header
            col = col + 1
            xlsWorkSheet.Cells(row, col).Value = "CATEGARY"
            FormatRow(row, col, xlsWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            xlsWorkSheet.Cells(row, col).Value = "WATER CHARGES"
            FormatRow(row, col, xlsWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            xlsWorkSheet.Cells(row, col).Value = "FIX"
            FormatRow(row, col, xlsWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            xlsWorkSheet.Cells(row, col).Value = "OUT"
            FormatRow(row, col, xlsWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            xlsWorkSheet.Cells(row, col).Value = "M RENT"
            FormatRow(row, col, xlsWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            xlsWorkSheet.Cells(row, col).Value = "TOTAL"
            FormatRow(row, col, xlsWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            xlsWorkSheet.Cells(row, col).Value = "DEPOSIT"
            FormatRow(row, col, xlsWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            xlsWorkSheet.Cells(row, col).Value = "REBET FORFITTED"
            FormatRow(row, col, xlsWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            xlsWorkSheet.Cells(row, col).Value = "OUTSTANDING"
            FormatRow(row, col, xlsWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            xlsWorkSheet.Cells(row, col).Value = "CONNENTION"
            FormatRow(row, col, xlsWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)


            ' Only rows tagged "row" in "tp" are written, and every other row is skipped. For
            ' example, with five matching rows the data fills rows 4 to 8 and the totals go on row
            ' 9.
            For Each dr As DataRow In repDt.Rows
                If dr("tp") = "row" Then
                    row += 1

                    col = 0
                    col = col + 1
                    ' The cells are copied as-is, in the same order as the headings. A column
                    ' added to or removed from one list must be matched in the other, or the
                    ' values shift under the wrong heading.
                    xlsWorkSheet.Cells(row, col).Value = dr("categary")
                    FormatRow(row, col, xlsWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    col = col + 1
                    xlsWorkSheet.Cells(row, col).Value = dr("waterchg")
                    FormatRow(row, col, xlsWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    col = col + 1
                    xlsWorkSheet.Cells(row, col).Value = dr("fix")
                    FormatRow(row, col, xlsWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    col = col + 1
                    xlsWorkSheet.Cells(row, col).Value = dr("out")
                    FormatRow(row, col, xlsWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    col = col + 1
                    xlsWorkSheet.Cells(row, col).Value = dr("mrent")
                    FormatRow(row, col, xlsWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    col = col + 1
                    xlsWorkSheet.Cells(row, col).Value = dr("total")
                    FormatRow(row, col, xlsWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    col = col + 1
                    xlsWorkSheet.Cells(row, col).Value = dr("deposit")
                    FormatRow(row, col, xlsWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    col = col + 1
                    xlsWorkSheet.Cells(row, col).Value = dr("rebet")
                    FormatRow(row, col, xlsWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    col = col + 1
                    xlsWorkSheet.Cells(row, col).Value = dr("outst")
                    FormatRow(row, col, xlsWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    col = col + 1
                    xlsWorkSheet.Cells(row, col).Value = dr("cnt")
                    FormatRow(row, col, xlsWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                End If
            Next

            ' The totals come from class-level fields rather than being summed from repDt here, so
            ' they only agree with the rows above if they were computed from the same data.
            row += 1

            col = 0
            col = col + 1
            xlsWorkSheet.Cells(row, col).Value = "TOTALS:"
            FormatRow(row, col, xlsWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
            col = col + 1
            xlsWorkSheet.Cells(row, col).Value = waterchg
            FormatRow(row, col, xlsWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

            col = col + 1
            xlsWorkSheet.Cells(row, col).Value = fix
            FormatRow(row, col, xlsWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

            col = col + 1
            xlsWorkSheet.Cells(row, col).Value = out
            FormatRow(row, col, xlsWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

            col = col + 1
            xlsWorkSheet.Cells(row, col).Value = mrent
            FormatRow(row, col, xlsWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

            col = col + 1
            xlsWorkSheet.Cells(row, col).Value = total
            FormatRow(row, col, xlsWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

            col = col + 1
            xlsWorkSheet.Cells(row, col).Value = deposit
            FormatRow(row, col, xlsWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

            col = col + 1
            xlsWorkSheet.Cells(row, col).Value = rebet
            FormatRow(row, col, xlsWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

            col = col + 1
            xlsWorkSheet.Cells(row, col).Value = outst
            FormatRow(row, col, xlsWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

            col = col + 1
            xlsWorkSheet.Cells(row, col).Value = cnt
            FormatRow(row, col, xlsWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)


            'Adjust column width
            xlsWorkSheet.Columns.AutoFit()

            ' The workbook is handed to the user unsaved, and nothing is written to disk here.
            xlsApp.Visible = True
            releaseObject(xlsApp)
            releaseObject(xlsWorkBook)
            releaseObject(xlsWorkSheet)

        Catch ex As Exception
            ' ToString shows the exception type, message and stack trace, not just the message.
            MsgBox(ex.ToString)

        Finally
            ' Runs on success and on failure alike, clearing the local references and putting the
            ' cursor back.
            xlsApp = Nothing
            xlsWorkBook = Nothing
            xlsWorkSheet = Nothing
            col = 0
            row = 0
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Prepares WavesMailerForm for sending ExcelFilename, then hands control to it through
    ''' Get_email_id.
    ''' </summary>
    Private Sub Email_send()
        Dim MailSubject As String

        Me.Focus()
        WaitShadow.Close()
        ' Refresh forces the shadow form and message labels to paint before both forms are closed
        ' a few lines later, so the message only flashes briefly.
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Sending E-mail"
        pleasewaitform.lblMsg2.Text = "to "
        pleasewaitform.Refresh()
        pleasewaitform.Close()
        WaitShadow.Close()

        MailSubject = "Bill Wise Report from "

        ' This form stays disabled while the mailer is open, and this method does not re-enable
        ' it.
        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()
        ' Passes the mailer this form's Name and the control txtFormatReport as values it keeps.
        WavesMailerForm.meLoadFrom = Me.Name
        WavesMailerForm.meFocusTo = txtFormatReport
        WavesMailerForm.txtTo.Text = ""
        WavesMailerForm.txtSubject.Text = MailSubject
        WavesMailerForm.txtMessage.Text = "Dear Sir,"

        ' Rows(0) addresses the newly added row only when DGV had no rows beforehand. Otherwise
        ' the file name is written into an earlier row.
        WavesMailerForm.DGV.Rows.Add()

        WavesMailerForm.DGV.Rows(0).Cells("note").Value = ExcelFilename

        ShadowForm2.ShadoAlign(WavesMailerForm)
        WavesMailerForm.txtTo.Focus()
        ' Called last, after the recipient box is cleared and focused and the subject, message and
        ' file row are filled in.
        WavesMailerForm.Get_email_id()
    End Sub

End Class
