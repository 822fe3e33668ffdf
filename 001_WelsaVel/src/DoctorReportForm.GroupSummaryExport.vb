' Builds a group summary report from the rows of repDt on a new Excel worksheet through Office
' interop, then saves it as .xls and shows Excel, exports the sheet to PDF, or saves and quits,
' depending on the Open argument. The sheet gets a four-row company and title header and a column
' heading row. It then takes each data row in table order according to its tp value: ledger
' headings, main detail lines and party totals. A grand total line and a footer close the sheet.
' The method reads form-level state set elsewhere (repDt, repDateFrom, repDateTo, myReportFor,
' txtItem, setting, totCash, tq, tf, tqf) and leaves all styling to FormatRow and FormatRow_Merge.
' While it runs, a wait form and its shadow are shown, and both are closed at the end.
Imports System.Data.SqlClient
Imports System.IO
Imports Microsoft.Office.Interop
Partial Public Class DoctorReportForm
    Inherits Form

    ''' <summary>
    ''' Open selects the output: "excel" saves the workbook and makes Excel visible, "pdf" exports
    ''' the sheet to PDF without saving an .xls, and any other value saves the .xls and quits Excel.
    ''' </summary>
    Sub ReportExport_GroupSummary(ByVal Open As String) ' excel
        Dim ExcelApp As Excel.Application
        Dim ExcelWkBk As Excel.Workbook = Nothing
        Dim ExcelWkSht As Excel.Worksheet = Nothing
        Dim ExcelRowIndex, ExcelColumnIndex As Integer
        Dim rptheader As String = String.Empty
        Dim xRange As Excel.Range

        ' The shadow is closed before it is shown again so that a repeated export starts from a
        ' fresh display. ShadoAlign is then called with pleasewaitform before the messages are
        ' set.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()
        ' The Excel instance is created before the Try block. It stays hidden unless the "excel"
        ' branch later sets Visible.
        ExcelApp = New Excel.Application

        ' The date is written as dd-MM-yyyy and the time parts as plain numbers, so the shape
        ' of the file name does not depend on regional settings.
        Dim FNAME As String = "Summary_" & Format(Now.Date, "dd-MM-yyyy") & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ' ExcelFilename is a form-level field rather than a local, so it still holds this path
        ' after the method returns. The PDF path is built from the same base name and has no
        ' extension added here.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & FNAME & ".xls"
        Dim PDFFILENAME As String = My.Application.Info.DirectoryPath & "\reports\" & FNAME
        Dim tmpJan As String = String.Empty
        Try
            ' The wait cursor is restored in the Finally block on both success and failure.
            Me.Cursor = Cursors.WaitCursor
            ExcelWkBk = ExcelApp.Workbooks.Add
            ExcelWkSht = ExcelWkBk.ActiveSheet
            ExcelColumnIndex = 5 : ExcelRowIndex = 1
            ' The title block is anchored at row 1, column 1. Each of the four header rows flags
            ' the column 5 cell as merged, writes its text into column 2, and lets FormatRow with
            ' StyleExcel.Merge span the row out to column 5.
            ExcelColumnIndex = 1
            ExcelRowIndex = 1
            ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex + 4).MergeCells = True
            ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex + 1).Value = CompanyModule.compname
            ' The last FormatRow argument is 13 for the company name line and 2 for the following
            ' header lines.
            FormatRow(ExcelRowIndex, ExcelColumnIndex + 4, ExcelWkSht, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13) : ExcelRowIndex += 1

            ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex + 4).MergeCells = True
            ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex + 1).Value = CompanyModule.companyadd
            FormatRow(ExcelRowIndex, ExcelColumnIndex + 4, ExcelWkSht, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2) : ExcelRowIndex += 1

            ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex + 4).MergeCells = True
            ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex + 1).Value = companyAdd1 & " " & companyAdd2
            FormatRow(ExcelRowIndex, ExcelColumnIndex + 4, ExcelWkSht, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2) : ExcelRowIndex += 1

            ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex + 4).MergeCells = True
            ' The heading uses setting.DoctorNameHed only when myReportFor is exactly "doctor" and
            ' PatientNameHed otherwise. The date range follows in dd-MM-yyyy form.
            tmpJan = (If(myReportFor = "doctor", setting.DoctorNameHed, setting.PatientNameHed)) & " / GROUP SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex + 1).Value = tmpJan
            FormatRow(ExcelRowIndex, ExcelColumnIndex + 4, ExcelWkSht, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' Only column 1 is autofitted at this point. All columns are fitted again once the
            ' data rows are in place.
            xRange = ExcelWkSht.Range(ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex), ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex))
            xRange.EntireColumn.AutoFit()

            ' The heading row fixes a five-column layout: S.NO. in column 1, GROUP NAME in column
            ' 2, a blank column 3, a quantity heading in column 4 and AMOUNT in column 5. Every
            ' later row writes into these same positions.
            ExcelColumnIndex = 0 : ExcelRowIndex += 1
            ExcelColumnIndex += 1
            ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex).Value = "S.NO."
            FormatRow(ExcelRowIndex, ExcelColumnIndex, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            ExcelColumnIndex += 1
            ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex).Value = "GROUP NAME"
            FormatRow(ExcelRowIndex, ExcelColumnIndex, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            ExcelColumnIndex += 1
            ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex).Value = ""
            FormatRow(ExcelRowIndex, ExcelColumnIndex, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' txtItem.Text must match "TOTAL QTY" or "QTY+FREE" exactly to get a quantity heading.
            ' Any other text leaves column 4 with an empty, formatted heading.
            If txtItem.Text = "TOTAL QTY" Then
                ExcelColumnIndex += 1
                ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex).Value = "QUANTITY"
                FormatRow(ExcelRowIndex, ExcelColumnIndex, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ElseIf txtItem.Text = "QTY+FREE" Then
                ExcelColumnIndex += 1
                ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex).Value = "QTY+FREE"
                FormatRow(ExcelRowIndex, ExcelColumnIndex, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            Else
                ExcelColumnIndex += 1
                ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex).Value = ""
                FormatRow(ExcelRowIndex, ExcelColumnIndex, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            End If

            ExcelColumnIndex += 1
            ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex).Value = "AMOUNT"
            FormatRow(ExcelRowIndex, ExcelColumnIndex, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)


            ' Rows are laid out in the order repDt holds them, so grouping on the sheet follows
            ' that order. Rows whose tp is not "ledger", "main" or "total" are skipped and add
            ' nothing to totCash.
            For Each row As DataRow In repDt.Rows
                If row("tp") = "ledger" Then
                    ' A ledger heading advances two rows, which leaves one blank row above it. It
                    ' writes only columns 2 and 3: the name cut to 30 characters and the city cut
                    ' to 20.
                    ExcelRowIndex += 2 : ExcelColumnIndex = 0
                    tmpJan = Mid(row("lname"), 1, 30)
                    ExcelColumnIndex += 2
                    ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex).Value = tmpJan
                    FormatRow(ExcelRowIndex, ExcelColumnIndex, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)

                    ' Appending an empty string turns a DBNull city into empty text before Mid
                    ' cuts it.
                    tmpJan = Mid(row("city") & "", 1, 20)
                    ExcelColumnIndex += 1
                    ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex).Value = tmpJan
                    FormatRow(ExcelRowIndex, ExcelColumnIndex, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)

                ElseIf row("tp") = "main" Then
                    ' A main row fills all five columns: serial number, name, a blank column 3,
                    ' the quantity column chosen by txtItem.Text, and the amount.
                    ExcelRowIndex += 1 : ExcelColumnIndex = 0
                    tmpJan = row("sno")
                    ExcelColumnIndex += 1
                    ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex).Value = tmpJan
                    FormatRow(ExcelRowIndex, ExcelColumnIndex, ExcelWkSht, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 2)

                    tmpJan = row("lname")
                    ExcelColumnIndex += 1
                    ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex).Value = tmpJan
                    FormatRow(ExcelRowIndex, ExcelColumnIndex, ExcelWkSht, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 2)

                    ExcelColumnIndex += 1
                    ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex).Value = ""
                    FormatRow(ExcelRowIndex, ExcelColumnIndex, ExcelWkSht, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 2)

                    If txtItem.Text = "TOTAL QTY" Then
                        tmpJan = row("totqty")
                        ExcelColumnIndex += 1
                        ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex).Value = tmpJan
                        FormatRow(ExcelRowIndex, ExcelColumnIndex, ExcelWkSht, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 2)
                    ElseIf txtItem.Text = "QTY+FREE" Then
                        ' The quantity text shows the free count only when it is nonzero. For
                        ' example, qty 10 with free 2 gives "10+2", and qty 10 with free 0 gives
                        ' "10".
                        tmpJan = row("qty") & IIf(row("free") <> 0, "+" & row("free"), "")
                        ExcelColumnIndex += 1
                        ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex).Value = tmpJan
                        FormatRow(ExcelRowIndex, ExcelColumnIndex, ExcelWkSht, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 2)
                    Else
                        ExcelColumnIndex += 1
                        ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex).Value = ""
                        FormatRow(ExcelRowIndex, ExcelColumnIndex, ExcelWkSht, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 2)
                    End If

                    ' Amounts are written as text with setting.Deci decimal places. With Deci = 2,
                    ' a total of "1234.5" goes through Val to 1234.5 and is written as "1234.50".
                    tmpJan = Format(Val(row("total")), "0." & New String("0"c, setting.Deci))
                    ExcelColumnIndex += 1
                    ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex).Value = tmpJan
                    FormatRow(ExcelRowIndex, ExcelColumnIndex, ExcelWkSht, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 2)

                    ' totCash is added to only from main rows, so the party total rows do not
                    ' count the same amounts a second time in the grand total.
                    totCash = totCash + row("total")
                ElseIf row("tp") = "total" Then
                    ' A party total row puts its label in column 2. Quantities then go into
                    ' columns 3 and 4 by mode, and the amount goes into column 5.
                    ExcelRowIndex += 1 : ExcelColumnIndex = 0
                    tmpJan = "Party Total"
                    ExcelColumnIndex += 2
                    ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex).Value = tmpJan
                    FormatRow(ExcelRowIndex, ExcelColumnIndex, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Red, Color.White, 2)

                    If txtItem.Text = "TOTAL QTY" Then
                        ExcelColumnIndex += 1
                        ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex).Value = ""
                        FormatRow(ExcelRowIndex, ExcelColumnIndex, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Red, Color.White, 2)

                        tmpJan = row("totqty")
                        ExcelColumnIndex += 1
                        ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex).Value = tmpJan
                        FormatRow(ExcelRowIndex, ExcelColumnIndex, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Red, Color.White, 2)
                    ElseIf txtItem.Text = "QTY+FREE" Then
                        ' In QTY+FREE mode, column 3 shows totqty only when the row has a nonzero
                        ' free count. Column 4 always shows the combined qty+free text.
                        If row("free") <> 0 Then
                            tmpJan = row("totqty")
                            ExcelColumnIndex += 1
                            ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex).Value = tmpJan
                            FormatRow(ExcelRowIndex, ExcelColumnIndex, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Red, Color.White, 2)
                        Else
                            ExcelColumnIndex += 1
                            ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex).Value = ""
                            FormatRow(ExcelRowIndex, ExcelColumnIndex, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Red, Color.White, 2)
                        End If

                        tmpJan = row("qty") & IIf(row("free") <> 0, "+" & row("free"), "")
                        ExcelColumnIndex += 1
                        ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex).Value = tmpJan
                        FormatRow(ExcelRowIndex, ExcelColumnIndex, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Red, Color.White, 2)
                    Else
                        ExcelColumnIndex += 1
                        ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex).Value = ""
                        FormatRow(ExcelRowIndex, ExcelColumnIndex, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Red, Color.White, 2)

                        ExcelColumnIndex += 1
                        ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex).Value = ""
                        FormatRow(ExcelRowIndex, ExcelColumnIndex, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Red, Color.White, 2)
                    End If

                    tmpJan = Format(Val(row("total")), "0." & New String("0"c, setting.Deci))
                    ExcelColumnIndex += 1
                    ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex).Value = tmpJan
                    FormatRow(ExcelRowIndex, ExcelColumnIndex, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Red, Color.White, 2)
                End If
            Next

            ' The grand total line is written one row below the last data row. Its quantity
            ' figures come from the form fields tq, tf and tqf, which this method reads but does
            ' not add to.
            ExcelRowIndex += 1 : ExcelColumnIndex = 0
            tmpJan = "Totals : "
            ExcelColumnIndex += 2
            ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex).Value = tmpJan
            FormatRow(ExcelRowIndex, ExcelColumnIndex, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            If txtItem.Text = "TOTAL QTY" Then
                ExcelColumnIndex += 1
                ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex).Value = ""
                FormatRow(ExcelRowIndex, ExcelColumnIndex, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

                tmpJan = tqf
                ExcelColumnIndex += 1
                ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex).Value = tmpJan
                FormatRow(ExcelRowIndex, ExcelColumnIndex, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ElseIf txtItem.Text = "QTY+FREE" Then
                ' In QTY+FREE mode the grand total mirrors the party total layout: tqf goes in
                ' column 3 only if tf is nonzero, and column 4 holds tq with "+tf" appended when
                ' tf is nonzero.
                If tf <> 0 Then
                    tmpJan = tqf
                    ExcelColumnIndex += 1
                    ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex).Value = tmpJan
                    FormatRow(ExcelRowIndex, ExcelColumnIndex, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
                Else
                    ExcelColumnIndex += 1
                    ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex).Value = ""
                    FormatRow(ExcelRowIndex, ExcelColumnIndex, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
                End If

                tmpJan = tq & IIf(tf <> 0, "+" & tf, "")
                ExcelColumnIndex += 1
                ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex).Value = tmpJan
                FormatRow(ExcelRowIndex, ExcelColumnIndex, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            Else
                ExcelColumnIndex += 1
                ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex).Value = ""
                FormatRow(ExcelRowIndex, ExcelColumnIndex, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

                ExcelColumnIndex += 1
                ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex).Value = ""
                FormatRow(ExcelRowIndex, ExcelColumnIndex, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            End If
            ' tq, tf and tqf are zeroed once they have been written, so the next report does not
            ' start from these figures.
            tq = 0 : tf = 0 : tqf = 0

            ' The grand amount is totCash, formatted with the same setting.Deci decimal places as
            ' the row amounts.
            tmpJan = Format(totCash, "0." & New String("0"c, setting.Deci))
            ExcelColumnIndex += 1
            ExcelWkSht.Cells(ExcelRowIndex, ExcelColumnIndex).Value = tmpJan
            FormatRow(ExcelRowIndex, ExcelColumnIndex, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' Every column is autofitted after the data is written and before the footer is added,
            ' so the merged footer text plays no part in the column widths.
            ExcelWkSht.Columns.AutoFit()

            ' The footer sits three rows below the totals in column 1, set in Courier New, and
            ' FormatRow_Merge is called with 3 as its last argument.
            ExcelRowIndex += 3 : ExcelColumnIndex = 0
            ExcelColumnIndex += 1
            ExcelWkSht.Cells(ExcelRowIndex, 1).FONT.Name = "Courier New"
            ExcelWkSht.Cells(ExcelRowIndex, 1).Value = "Our software: Waves 01234567890"
            FormatRow_Merge(ExcelRowIndex, 1, ExcelWkSht, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            If Open = "excel" Then
                ExcelWkBk.SaveAs(ExcelFilename)
                ExcelApp.Visible = True
            ElseIf Open = "pdf" Then
                ' The arguments are the PDF type, the file path, minimum quality, document
                ' properties included, print areas ignored, pages 1 through 10, and open after
                ' publishing. No .xls is saved in this mode.
                ExcelWkSht.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, PDFFILENAME, Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else
                ExcelWkBk.SaveAs(ExcelFilename)
                ExcelApp.Quit()
            End If
            ' releaseObject is applied to the application, the workbook and the sheet once output
            ' is complete, and only on the success path.
            releaseObject(ExcelApp)
            releaseObject(ExcelWkBk)
            releaseObject(ExcelWkSht)

        Catch exp As Exception
            ' Any failure shows the full exception text, closes the workbook unsaved and quits
            ' Excel. The wait forms are still closed after the Try block.
            MsgBox(exp.ToString)
            ' Close(False) discards the unsaved workbook. The check guards the case where
            ' Workbooks.Add itself failed.
            If ExcelWkBk IsNot Nothing Then ExcelWkBk.Close(False)
            ExcelApp.Quit()
        Finally
            ' The Finally block clears the local references and resets the indexes to 0 on both
            ' paths. Restoring the default cursor here keeps the wait cursor from sticking after
            ' an error.
            ExcelApp = Nothing
            ExcelWkBk = Nothing
            ExcelWkSht = Nothing
            ExcelRowIndex = Nothing
            ExcelColumnIndex = Nothing
            Me.Cursor = Cursors.Default
        End Try
        ' Because the Catch block handles the exception, control always reaches these lines once
        ' the Try block has started, and the wait forms are closed after both success and failure.
        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub
End Class
