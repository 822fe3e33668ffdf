' Builds the month-wise bill report as a new Excel workbook through Office interop, and prepares
' the mailer form to send a report file. The export reads state held elsewhere on the form: the
' rows in repDt, the report dates, the tot* grand totals, the company text in CompanyModule and
' the decimal count in Setting.Deci. All of these must be set before it runs. It writes a four-row
' title block, a ten-column heading row, one row per repDt row marked "job" and a grand-total row,
' then shows Excel with the workbook unsaved. Email_send takes the same report dates and
' ExcelFilename and fills in the subject, body and attachment entry of WavesMailerForm.
Imports WelsaVel.setupmodule

Partial Public Class DailyDayMonthBillWiseReportForm
    Inherits System.Windows.Forms.Form

    Public Sub ReportExport_MONTHWISE()
        ' Excel is started here, outside the Try, so a failure to launch it skips both the Catch
        ' and the Finally below.
        Dim xlApp As New Microsoft.Office.Interop.Excel.Application
        Dim xlBook As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim xlSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim J As Integer = 0
        Dim I As Integer = 1
        Dim sFileName As String = My.Application.Info.DirectoryPath & ("\reports\temp.xls")
        Dim Desg As String = String.Empty
        Dim amtStr As String
        Try
            Me.Cursor = Cursors.WaitCursor
            xlBook = xlApp.Workbooks.Add()
            xlSheet = xlBook.ActiveSheet
            J = 1
            I = 1
            ' The four title rows share one pattern: the text goes in column 2, cell (I, 10) is
            ' marked merged, and FormatRow is called with column 10, the Merge style and navy on
            ' white.
            xlSheet.Cells(I, 10).MergeCells = True
            xlSheet.Cells(I, 2).Value = CompanyModule.compname
            SharedExport.FormatRow(I, 10, xlSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 13)
            I = I + 1
            xlSheet.Cells(I, 10).MergeCells = True
            xlSheet.Cells(I, 2).Value = CompanyModule.companyadd

            SharedExport.FormatRow(I, 10, xlSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            I = I + 1
            xlSheet.Cells(I, 10).MergeCells = True
            xlSheet.Cells(I, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2

            SharedExport.FormatRow(I, 10, xlSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            I = I + 1
            xlSheet.Cells(I, 10).MergeCells = True
            ' repDateFrom and repDateTo are joined here as they stand, without the dd-MMM-yyyy
            ' format that Email_send applies to them.
            xlSheet.Cells(I, 2).Value = "Report From " & repDateFrom & " To " & repDateTo

            SharedExport.FormatRow(I, 10, xlSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' J is still 1 here, so the range runs from (I, 1) to (I, 1) and only column 1 is
            ' autofitted; the whole sheet is autofitted again at the end.
            xlSheet.Range(xlSheet.Cells(I, J), xlSheet.Cells(I, 1)).EntireColumn.AutoFit()
            ' Setting J to 0 and then adding 1 starts the heading row at column 1. The ten
            ' headings fill columns 1 to 10 in the same order the data rows write their values.
            J = 0
            I = I + 1
            J = J + 1
            xlSheet.Cells(I, J).Value = "Date"
            SharedExport.FormatRow(I, J, xlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2) : J = J + 1
            xlSheet.Cells(I, J).Value = "Number"
            SharedExport.FormatRow(I, J, xlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2) : J = J + 1
            xlSheet.Cells(I, J).Value = "Cash Sale"
            SharedExport.FormatRow(I, J, xlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2) : J = J + 1
            xlSheet.Cells(I, J).Value = "Cash S/R"
            SharedExport.FormatRow(I, J, xlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2) : J = J + 1
            xlSheet.Cells(I, J).Value = "Cash Total"
            SharedExport.FormatRow(I, J, xlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2) : J = J + 1
            xlSheet.Cells(I, J).Value = "Credit Sale"
            SharedExport.FormatRow(I, J, xlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2) : J = J + 1
            xlSheet.Cells(I, J).Value = "Credit S/R"
            SharedExport.FormatRow(I, J, xlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2) : J = J + 1
            xlSheet.Cells(I, J).Value = "Credit Total"
            SharedExport.FormatRow(I, J, xlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2) : J = J + 1
            xlSheet.Cells(I, J).Value = "Total"
            SharedExport.FormatRow(I, J, xlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2) : J = J + 1
            xlSheet.Cells(I, J).Value = "Items"
            SharedExport.FormatRow(I, J, xlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' repDt must be filled before this is called. If it is Nothing, the exception is
            ' caught and shown in a message box, and the unsaved workbook is closed.
            For Each dr As DataRow In repDt.Rows
                ' Only rows whose tp field equals "job" produce a sheet row; every other repDt row
                ' is skipped. The grand totals below come from the tot* variables, not from
                ' summing these rows.
                If dr("tp") = "job" Then
                    I = I + 1
                    J = 0
                    J = J + 1
                    ' The date shows only the day and the abbreviated month. Convert.ToDateTime
                    ' throws on a value it cannot convert, and the Catch then handles the error.
                    xlSheet.Cells(I, J).Value = Format(Convert.ToDateTime(dr("date")), "dd-MMM")
                    SharedExport.FormatRow(I, J, xlSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0) : J = J + 1
                    xlSheet.Cells(I, J).Value = (dr("challan"))
                    SharedExport.FormatRow(I, J, xlSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.Ledger, Color.Black, Color.White, 0) : J = J + 1

                    ' Each amount column follows the same rule. Val turns the field into a number,
                    ' a zero is written as "-", and any other value is formatted with Setting.Deci
                    ' zeros after the point. For example, with Deci = 2 the pattern is "0.00" and
                    ' 1234.5 becomes "1234.50".
                    If Val(dr("cashSale")) <> 0 Then
                        xlSheet.Cells(I, J).Value = Format(Val(dr("cashSale")), "0." & New String("0", Setting.Deci))
                    Else
                        xlSheet.Cells(I, J).Value = "-"
                    End If
                    SharedExport.FormatRow(I, J, xlSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0) : J = J + 1
                    If Val(dr("cashReturn")) <> 0 Then
                        xlSheet.Cells(I, J).Value = Format(Val(dr("cashReturn")), "0." & New String("0", Setting.Deci))
                    Else
                        xlSheet.Cells(I, J).Value = "-"
                    End If
                    SharedExport.FormatRow(I, J, xlSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0) : J = J + 1
                    If Val(dr("cashTotal")) <> 0 Then
                        xlSheet.Cells(I, J).Value = Format(Val(dr("cashTotal")), "0." & New String("0", Setting.Deci))
                    Else
                        xlSheet.Cells(I, J).Value = "-"
                    End If
                    SharedExport.FormatRow(I, J, xlSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0) : J = J + 1

                    If Val(dr("creditSale")) <> 0 Then
                        xlSheet.Cells(I, J).Value = Format(Val(dr("creditSale")), "0." & New String("0", Setting.Deci))
                    Else
                        xlSheet.Cells(I, J).Value = "-"
                    End If
                    SharedExport.FormatRow(I, J, xlSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0) : J = J + 1

                    If Val(dr("creditReturn")) <> 0 Then
                        xlSheet.Cells(I, J).Value = Format(Val(dr("creditReturn")), "0." & New String("0", Setting.Deci))
                    Else
                        xlSheet.Cells(I, J).Value = "-"
                    End If
                    SharedExport.FormatRow(I, J, xlSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0) : J = J + 1

                    If Val(dr("creditTotal")) <> 0 Then
                        xlSheet.Cells(I, J).Value = Format(Val(dr("creditTotal")), "0." & New String("0", Setting.Deci))
                    Else
                        xlSheet.Cells(I, J).Value = "-"
                    End If
                    SharedExport.FormatRow(I, J, xlSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0) : J = J + 1

                    ' Total is not read from repDt; it is the row's cashTotal plus creditTotal.
                    ' For example, 150 + 250.5 gives "400.50" when Deci is 2, and the cell shows a
                    ' dash only when the sum is zero.
                    If Val(dr("cashTotal")) + Val(dr("creditTotal")) <> 0 Then
                        xlSheet.Cells(I, J).Value = Format(Val(dr("cashTotal")) + Val(dr("creditTotal")), "0." & New String("0", Setting.Deci))
                    Else
                        xlSheet.Cells(I, J).Value = "-"
                    End If
                    SharedExport.FormatRow(I, J, xlSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0) : J = J + 1

                    ' Items is written as the raw field value, without the decimal pattern; only a
                    ' zero value becomes a dash.
                    If Val(dr("items")) <> 0 Then
                        xlSheet.Cells(I, J).Value = (dr("items"))
                    Else
                        xlSheet.Cells(I, J).Value = "-"
                    End If
                    SharedExport.FormatRow(I, J, xlSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                End If
            Next
            Desg = String.Empty

            Desg = "Grand Totals : "
            I = I + 1
            ' The label goes in column 2, the Number column, so the totals line up from column 3
            ' (Cash Sale) to column 9 (Total). Column 10, Items, gets no total.
            J = 0 : J = J + 2
            xlSheet.Cells(I, J).Value = Desg
            ' The trailing J = J + 0 leaves J unchanged; the column moves on through the J = J + 1
            ' before each total cell.
            SharedExport.FormatRow(I, J, xlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0) : J = J + 0
            ' Val returns a Double, and If treats any non-zero value as True. A zero total
            ' therefore prints as "-" like the data cells, while a negative total is still
            ' formatted.
            If Val(totcashSale) Then
                amtStr = Format(Val(totcashSale), "0." & New String("0", Setting.Deci))
            Else
                amtStr = "-"
            End If
            J = J + 1
            xlSheet.Cells(I, J).Value = amtStr
            SharedExport.FormatRow(I, J, xlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0) : J = J + 0
            If Val(totcashReturn) Then
                amtStr = Format(Val(totcashReturn), "0." & New String("0", Setting.Deci))
            Else
                amtStr = "-"
            End If
            J = J + 1
            xlSheet.Cells(I, J).Value = amtStr
            SharedExport.FormatRow(I, J, xlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0) : J = J + 0
            If Val(totcashTotal) Then
                amtStr = Format(Val(totcashTotal), "0." & New String("0", Setting.Deci))
            Else
                amtStr = "-"
            End If
            J = J + 1
            xlSheet.Cells(I, J).Value = amtStr
            SharedExport.FormatRow(I, J, xlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0) : J = J + 0
            If Val(totcreditSale) Then
                amtStr = Format(Val(totcreditSale), "0." & New String("0", Setting.Deci))
            Else
                amtStr = "-"
            End If
            J = J + 1
            xlSheet.Cells(I, J).Value = amtStr
            SharedExport.FormatRow(I, J, xlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0) : J = J + 0
            If Val(totcreditReturn) Then
                amtStr = Format(Val(totcreditReturn), "0." & New String("0", Setting.Deci))
            Else
                amtStr = "-"
            End If
            J = J + 1
            xlSheet.Cells(I, J).Value = amtStr
            SharedExport.FormatRow(I, J, xlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0) : J = J + 0
            If Val(totcreditTotal) Then
                amtStr = Format(Val(totcreditTotal), "0." & New String("0", Setting.Deci))
            Else
                amtStr = "-"
            End If
            J = J + 1
            xlSheet.Cells(I, J).Value = amtStr
            SharedExport.FormatRow(I, J, xlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0) : J = J + 0
            ' The grand Total is the sum of the cash and credit running totals and follows the
            ' same zero-to-dash rule.
            If Val(totcashTotal + totcreditTotal) Then
                amtStr = Format(totcashTotal + totcreditTotal, "0." & New String("0", Setting.Deci))
            Else
                amtStr = "-"
            End If
            J = J + 1
            xlSheet.Cells(I, J).Value = amtStr
            SharedExport.FormatRow(I, J, xlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0) : J = J + 0
            ' Autofitting after every cell is written sizes each column to its widest content,
            ' including the headings and totals.
            xlSheet.Columns.AutoFit()
            ' Making Excel visible hands the unsaved workbook to the user; on this path it is
            ' neither saved nor closed, unlike in the Catch.
            xlApp.Visible = True
            releaseObject(xlApp)
            releaseObject(xlBook)
            releaseObject(xlSheet)

        Catch ex As Exception
            ' On any failure the full exception text is shown. The partly built workbook is then
            ' closed without saving and Excel is quit, so no hidden instance stays open.
            MsgBox(ex.ToString)
            If xlBook IsNot Nothing Then xlBook.Close(False)
            xlApp.Quit()
            releaseObject(xlSheet)
            releaseObject(xlBook)
            releaseObject(xlApp)
        Finally
            xlApp = Nothing
            xlBook = Nothing
            xlSheet = Nothing
            J = Nothing
            I = Nothing
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Fills WavesMailerForm for mailing the report, taking the subject and body from the report
    ''' dates and the attachment entry from ExcelFilename.
    ''' </summary>
    Private Sub Email_send()
        Me.Focus()
        ' Closing WaitShadow before Show resets it if it is already open. The please-wait text is
        ' set and repainted, but both forms are closed again a few lines later, so the message
        ' appears only briefly.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()

        WaitShadow.ShadoAlign(pleasewaitform)

        pleasewaitform.lblMsg1.Text = "Sending E-mail"
        ' No recipient is appended, so the second label reads only "to ".
        pleasewaitform.lblMsg2.Text = "to "
        pleasewaitform.Refresh()
        pleasewaitform.Close()
        WaitShadow.Close()

        Dim fileHeading As String
        ' The dates here use dd-MMM-yyyy, that is the day, the abbreviated month and the
        ' four-digit year joined by hyphens. The same wording is repeated in the message body.
        fileHeading = "Bill Wise Report" & " from " & Format(repDateFrom, "dd-MMM-yyyy") & " To " & Format(repDateTo, "dd-MMM-yyyy")

        ' This form is disabled while the mailer is in use and is not re-enabled in this method.
        ' meLoadFrom and meFocusTo receive this form's name and its txtDateFrom control.
        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()
        WavesMailerForm.meLoadFrom = Me.Name
        WavesMailerForm.meFocusTo = txtDateFrom
        ' Clearing txtTo removes any address left from an earlier use of the same mailer form
        ' instance.
        WavesMailerForm.txtTo.Text = ""
        WavesMailerForm.txtSubject.Text = fileHeading
        WavesMailerForm.txtMessage.Text = "Dear Sir," & ControlChars.NewLine & "Please find herewith your " _
            & "Bill Wise Report" & " from " & Format(repDateFrom, "dd-MMM-yyyy") & " To " & Format(repDateTo, "dd-MMM-yyyy") _
            & ControlChars.NewLine & ControlChars.NewLine & "Thanks"
        ' A new grid row is added, and ExcelFilename is written into the note cell of row 0, the
        ' first row of the grid.
        WavesMailerForm.DGV.Rows.Add()
        WavesMailerForm.DGV.Rows(0).Cells("note").Value = ExcelFilename

        ' ShadowForm2 is aligned to the mailer before txtTo takes focus. Get_email_id runs last,
        ' after every field above has been set.
        ShadowForm2.ShadoAlign(WavesMailerForm)
        WavesMailerForm.txtTo.Focus()
        WavesMailerForm.Get_email_id()
    End Sub

End Class
