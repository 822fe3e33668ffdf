' Exports the group/party summary held in repDt to a new Excel workbook as one formatted sheet,
' then shows it, exports it to PDF or just saves it, depending on Open. The single method writes
' top-down, with j as the current row and i as the current column: four title rows, a header row,
' one row per data row chosen by its tp kind, then a grand-total row and a footer. Grand totals
' come only from rows whose tp is "total". A wait form stays up for the whole run and is closed at
' the end whether or not the export failed.
Imports Microsoft.Office.Interop
Imports WaveControlsLib
Imports Wavecontrolslib.WaveDateControl
Partial Public Class DailyGroupReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Open selects the output: "excel" saves the .xls and makes Excel visible, "pdf" writes a PDF
    ''' of the sheet, and any other value saves the .xls without showing it. The method reads repDt,
    ''' myReportFor, repDateFrom and repDateTo, so these must be set before the call.
    ''' </summary>
    Sub ReportExport_PartyWise(ByVal Open As String)
        Dim query As String = String.Empty
        ' Closing first resets the shadow form in case an earlier run left it open; it is then
        ' shown and aligned behind pleasewaitform.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()

        Dim misValue As Object = System.Reflection.Missing.Value
        Dim appExcel As Excel.Application = New Excel.Application()
        Dim wbook As Excel.Workbook = Nothing
        Dim sheet As Excel.Worksheet = Nothing
        Dim i As Integer = 0
        Dim j As Integer = 1
        ' Hour, minute and second are not zero-padded, so a run at 14:05:09 ends the name with
        ' "_14_5_9". Backslashes from the date text become dashes so they cannot create folders in
        ' the path.
        Dim MyFileName As String = Replace("GroupPartyWise_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second, "\", "-")
        ' ExcelFilename is a class field, so it still holds the last export path after the call.
        ' The reports folder under the application directory must already exist for SaveAs to
        ' succeed.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & MyFileName & ".xls"
        ' Same base name without an extension; only the PDF branch uses it.
        Dim pdfFileName As String = My.Application.Info.DirectoryPath & "\reports\" & MyFileName


        Try
            Me.Cursor = Cursors.WaitCursor

            wbook = appExcel.Workbooks.Add(misValue)
            sheet = wbook.ActiveSheet

            ' ncol is the width of the title block: 7 data columns, or 8 when MultiUnitBill is
            ' "Y". It is passed to FormatRow as the column for each title row.
            Dim ncol As Integer = 7
            If Setting.MultiUnitBill = "Y" Then
                ncol = ncol + 1
            End If

            i = 1
            j = 1
            sheet.Cells(j, ncol).MergeCells = True
            ' Each title's text goes in column 2 of its row.
            sheet.Cells(j, 2).Value = CompanyModule.compname
            FormatRow(j, ncol, sheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)
            j += 1
            sheet.Cells(j, ncol).MergeCells = True
            sheet.Cells(j, 2).Value = CompanyModule.companyadd
            FormatRow(j, ncol, sheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            j += 1
            sheet.Cells(j, ncol).MergeCells = True
            sheet.Cells(j, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            FormatRow(j, ncol, sheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            j += 1
            sheet.Cells(j, ncol).MergeCells = True

            ' Any myReportFor value other than "sale" gives the purchase wording. Both dates print
            ' as day-month-year with dashes.
            If myReportFor = "sale" Then
                query = "GROUP / PARTY SALES SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            Else
                query = "GROUP / PARTY PURCHASE SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            End If

            sheet.Cells(j, 2).Value = query
            FormatRow(j, ncol, sheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' i is still 1 here, so only column 1 is auto-fitted.
            sheet.Range(sheet.Cells(j, i), sheet.Cells(j, 1)).EntireColumn.AutoFit()

            ' i is reset to 0 and incremented before each cell, so the seven headers land in
            ' columns 1 to 7.
            i = 0
            j += 1

            i += 1
            sheet.Cells(j, i).Value = "S.NO."
            FormatRow(j, i, sheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            i += 1
            sheet.Cells(j, i).Value = "GROUP NAME"
            FormatRow(j, i, sheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            i += 1
            sheet.Cells(j, i).Value = "CITY"
            FormatRow(j, i, sheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            i += 1
            sheet.Cells(j, i).Value = "QTY."
            FormatRow(j, i, sheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ' Column 5's header follows the same sale/purchase choice as the title.
            If myReportFor = "sale" Then
                query = "SALE"
            Else
                query = "PURCHASE"
            End If
            i += 1
            sheet.Cells(j, i).Value = query
            FormatRow(j, i, sheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            i += 1
            sheet.Cells(j, i).Value = "RETURN"
            FormatRow(j, i, sheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            i += 1
            sheet.Cells(j, i).Value = "AMOUNT"
            FormatRow(j, i, sheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            Dim grandqty As Double = 0 : Dim grandret As Double = 0 : Dim grandamt As Double = 0

            ' Each repDt row is dispatched on its tp column. "main" starts a group with its serial
            ' and name only, and "party" writes a full detail row. "line" writes nothing, and
            ' "total" writes the group subtotal in columns 4 to 7. Rows with any other tp are
            ' skipped.
            For Each rx As DataRow In repDt.Rows
                If rx("tp") = "main" Then
                    j += 1
                    i = 0
                    query = rx("sno")
                    i += 1
                    sheet.Cells(j, i).Value = query
                    FormatRow(j, i, sheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.OrangeRed, Color.White, 2)

                    ' Names are cut to their first 30 characters; Mid returns the whole string if
                    ' it is shorter.
                    query = Mid(rx("lname"), 1, 30)
                    i += 1
                    sheet.Cells(j, i).Value = query
                    FormatRow(j, i, sheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.OrangeRed, Color.White, 2)
                ElseIf rx("tp") = "party" Then
                    j += 1
                    i = 0
                    query = rx("sno")
                    i += 1
                    sheet.Cells(j, i).Value = query
                    FormatRow(j, i, sheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)
                    query = Mid(rx("lname"), 1, 30)
                    i += 1
                    sheet.Cells(j, i).Value = query
                    FormatRow(j, i, sheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)
                    ' Concatenating String.Empty turns a DBNull city into an empty string instead
                    ' of failing the conversion.
                    query = rx("city") & String.Empty
                    i += 1
                    sheet.Cells(j, i).Value = query
                    FormatRow(j, i, sheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)

                    query = rx("qty") & String.Empty
                    i += 1
                    sheet.Cells(j, i).Value = query
                    sheet.Cells(j, i).NumberFormat = "0"
                    FormatRow(j, i, sheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                    ' Val and Format round amounts to Setting.Deci places; with Deci = 2, a value
                    ' of 12.5 becomes "12.50". Columns 5, 6 and 7 receive cash, final and total,
                    ' in that order.
                    query = Format(Val(rx("cash")), "0." & New String("0"c, Setting.Deci))
                    i += 1
                    sheet.Cells(j, i).Value = query
                    sheet.Cells(j, i).NumberFormat = "0"
                    FormatRow(j, i, sheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                    query = Format(Val(rx("final")), "0." & New String("0"c, Setting.Deci))
                    i += 1
                    sheet.Cells(j, i).Value = query
                    sheet.Cells(j, i).NumberFormat = "0"
                    FormatRow(j, i, sheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                    query = Format(Val(rx("total")), "0." & New String("0"c, Setting.Deci))
                    i += 1
                    sheet.Cells(j, i).Value = query
                    sheet.Cells(j, i).NumberFormat = "0"
                    FormatRow(j, i, sheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                ElseIf rx("tp") = "line" Then

                ElseIf rx("tp") = "total" Then
                    j += 1
                    ' Starting at 3 puts the first subtotal value in column 4, under QTY, and
                    ' leaves columns 1 to 3 empty.
                    i = 3

                    query = rx("qty") & String.Empty
                    i += 1
                    sheet.Cells(j, i).Value = query
                    sheet.Cells(j, i).NumberFormat = "0"
                    FormatRow(j, i, sheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.WhiteSmoke, 3)
                    ' Only these subtotal rows feed the grand totals. qty, cash and final are
                    ' summed, while total is shown but not accumulated.
                    grandqty = grandqty + Val(rx("qty") & String.Empty)

                    query = Format(Val(rx("cash")), "0." & New String("0"c, Setting.Deci))
                    i += 1
                    sheet.Cells(j, i).Value = query
                    sheet.Cells(j, i).NumberFormat = "0"
                    FormatRow(j, i, sheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.WhiteSmoke, 3)
                    grandret = grandret + Val(rx("cash"))

                    query = Format(Val(rx("final")), "0." & New String("0"c, Setting.Deci))
                    i += 1
                    sheet.Cells(j, i).Value = query
                    sheet.Cells(j, i).NumberFormat = "0"
                    FormatRow(j, i, sheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.WhiteSmoke, 3)
                    grandamt = grandamt + Val(rx("final"))

                    query = Format(Val(rx("total")), "0." & New String("0"c, Setting.Deci))
                    i += 1
                    sheet.Cells(j, i).Value = query
                    sheet.Cells(j, i).NumberFormat = "0"
                    FormatRow(j, i, sheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.WhiteSmoke, 3)

                End If
            Next

            ' Grand-total row layout: blank, label, blank, then the qty sum in column 4, the cash
            ' sum in 5, the final sum in 6 and cash minus final in 7.
            j += 1
            i = 0
            i += 1
            sheet.Cells(j, i).Value = ""
            FormatRow(j, i, sheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)


            query = "   Totals : "
            i += 1
            sheet.Cells(j, i).Value = query
            FormatRow(j, i, sheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            query = ""
            i += 1
            sheet.Cells(j, i).Value = query
            FormatRow(j, i, sheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' The quantity total uses Setting.DeciStock decimals, unlike the money columns, which
            ' use Setting.Deci.
            query = Format(grandqty, "0." & New String("0"c, Setting.DeciStock))
            i += 1
            sheet.Cells(j, i).Value = query
            FormatRow(j, i, sheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            query = Format(grandret, "0." & New String("0"c, Setting.Deci))
            i += 1
            sheet.Cells(j, i).Value = query
            FormatRow(j, i, sheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            query = Format(grandamt, "0." & New String("0"c, Setting.Deci))
            i += 1
            sheet.Cells(j, i).Value = query
            FormatRow(j, i, sheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' For example, a cash sum of 1000 and a final sum of 150 with Deci = 2 give "850.00".
            query = Format(grandret - grandamt, "0." & New String("0"c, Setting.Deci))
            i += 1
            sheet.Cells(j, i).Value = query
            FormatRow(j, i, sheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            grandqty = 0 : grandret = 0 : grandamt = 0

            ' Fitting after every row is written sizes each used column to its widest content.
            sheet.Columns.AutoFit()

            ' The footer sits three rows below the totals, starting in column 1.
            j += 3
            i = 0
            i += 1
            sheet.Cells(j, 1).FONT.Name = "Courier New"
            sheet.Cells(j, 1).Value = "Our software: Waves 01234567890"
            FormatRow_Merge(j, 1, sheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)


            If Open = "excel" Then
                wbook.SaveAs(ExcelFilename, misValue, misValue, misValue, misValue, misValue, Excel.XlSaveAsAccessMode.xlNoChange, misValue, misValue, misValue, misValue, misValue)
                appExcel.Visible = True
            ElseIf Open = "pdf" Then
                ' Publishes pages 1 to 10 of this sheet at minimum quality, keeping document
                ' properties, ignoring print areas and opening the PDF when done. Pages after 10
                ' are not written.
                sheet.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, pdfFileName, Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else
                ' Saves the .xls without making Excel visible.
                wbook.SaveAs(ExcelFilename, misValue, misValue, misValue, misValue, misValue, Excel.XlSaveAsAccessMode.xlNoChange, misValue, misValue, misValue, misValue, misValue)
                For Each Proc As Process In Process.GetProcesses()
                    If Proc.ProcessName = "EXCEL" Then
                        Proc.Kill()
                    End If
                Next
            End If


            ' The COM objects are released only when the export succeeds. After an exception,
            ' Finally only sets them to Nothing.
            releaseObject(appExcel)
            releaseObject(wbook)
            releaseObject(sheet)

        Catch ex As Exception
            ' Any failure is shown as the full exception text, and execution continues so that the
            ' wait forms are still closed.
            MsgBox(ex.ToString)
        Finally
            appExcel = Nothing
            wbook = Nothing
            sheet = Nothing
            i = 0 : j = 0
            Me.Cursor = Cursors.Default
        End Try
        ' Runs after the Try block both on success and after a caught exception.
        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub

End Class
