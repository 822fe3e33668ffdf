' Exports the party cash statement held in repDt to an Excel worksheet, then either saves it and
' shows Excel, exports the sheet to PDF, or saves it and quits Excel, depending on the Open
' argument. The method writes four merged header rows, one or two rows of column headings, and
' then one block of rows per DataRow, with the layout chosen by the row's "tp" value. Several
' values it reads or changes are not declared locally: ExcelFilename, totCash, totCr, subCash,
' subCr, totQty and totRecord. totCash and totCr collect the cash and credit sums while the rows
' are written, are printed in the footer, and are cleared afterwards. Column counts depend on
' Setting.MultiUnitBill, Setting.Askbatch and txtItem.Text.
Imports System.ComponentModel
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Math
Partial Public Class DailyPartyCashAnalysisForm
    Inherits Form

    ''' <summary>
    ''' Open selects the output: "excel" saves the workbook and shows Excel, "pdf" exports the sheet
    ''' as PDF, and any other value saves the workbook and quits Excel.
    ''' </summary>
    Sub ReportExport_Statement2(ByVal Open As String)
        Dim subvno As String = String.Empty
        ' The wait shadow is closed, shown again and aligned to pleasewaitform before Excel
        ' starts. Both forms are closed again after the Try block, so they close after a caught
        ' error as well as after success.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()
        Dim appExcel As New Excel.Application
        Dim appWorkbook As Excel.Workbook = Nothing
        Dim appWorksheet As Excel.Worksheet = Nothing
        ' c and r are the current column and row. Every cell write first increments c, so
        ' resetting c to 0 and then adding 1 targets column 1, and adding 2 targets column 2.
        Dim c As Integer = 0
        Dim r As Integer = 1

        ' The file name stem is built from the current date and the hour, minute and second, so
        ' two exports in the same second get the same name.
        Dim fn As String = "PartyStament_" & Now().Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ' ExcelFilename is not a local variable, so it still holds this path after the method
        ' returns. The PDF path below uses the same stem but has no extension added.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & fn & ".xls"
        Dim pdfFilename As String = My.Application.Info.DirectoryPath & "\reports\" & fn
        Dim excelPath As String = String.Empty
        Try
            Me.Cursor = Cursors.WaitCursor
            appWorkbook = appExcel.Workbooks.Add
            appWorksheet = appWorkbook.ActiveSheet
            ' staticrow is the last column of the report: six columns (S.NO., NUMBER, DATE, one
            ' blank, CASH, CREDIT), or seven when multi-unit billing adds a second blank column.
            Dim staticrow As Integer = 6
            If Setting.MultiUnitBill = "Y" Then
                staticrow += 1
            End If

            c = 1
            r = 1
            ' Each title row writes its text into column 2 and passes the last column to FormatRow
            ' with the Merge style, so the titles are laid out against the full report width.
            appWorksheet.Cells(r, staticrow).MergeCells = True
            appWorksheet.Cells(r, 2).Value = compname
            FormatRow(r, staticrow, appWorksheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)
            r += 1
            appWorksheet.Cells(r, staticrow).MergeCells = True
            appWorksheet.Cells(r, 2).Value = companyadd
            FormatRow(r, staticrow, appWorksheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            r += 1
            appWorksheet.Cells(r, staticrow).MergeCells = True
            appWorksheet.Cells(r, 2).Value = companyAdd1 & " " & companyAdd2
            FormatRow(r, staticrow, appWorksheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            r += 1
            appWorksheet.Cells(r, staticrow).MergeCells = True
            ' Both report dates are printed as day-month-year separated by dashes.
            subvno = "PARTY STATEMENT From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            appWorksheet.Cells(r, 2).Value = subvno
            FormatRow(r, staticrow, appWorksheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' Column 1 is auto-fitted here while it holds only header text. The whole sheet is
            ' fitted again after the totals.
            appWorksheet.Range(appWorksheet.Cells(r, c), appWorksheet.Cells(r, 1)).EntireColumn.AutoFit()

            'Column Heading
            c = 0
            ' First heading row. The blank cells after DATE must match the blank cells written in
            ' each "main" row, so that CASH and CREDIT stay above their values: columns 6 and 7
            ' with multi-unit billing, otherwise columns 5 and 6.
            r += 1
            c += 1
            appWorksheet.Cells(r, c).Value = "S.NO."
            FormatRow(r, c, appWorksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            c += 1
            appWorksheet.Cells(r, c).Value = "NUMBER"
            FormatRow(r, c, appWorksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            c += 1
            appWorksheet.Cells(r, c).Value = "DATE"
            FormatRow(r, c, appWorksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            If Setting.MultiUnitBill = "Y" Then
                c += 1
                appWorksheet.Cells(r, c).Value = ""
                FormatRow(r, c, appWorksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

                c += 1
                appWorksheet.Cells(r, c).Value = ""
                FormatRow(r, c, appWorksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            Else
                c += 1
                appWorksheet.Cells(r, c).Value = ""
                FormatRow(r, c, appWorksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            End If
            c += 1
            appWorksheet.Cells(r, c).Value = "CASH"
            FormatRow(r, c, appWorksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            c += 1
            appWorksheet.Cells(r, c).Value = "CREDIT"
            FormatRow(r, c, appWorksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)


            ' A second heading row for item detail is added only when txtItem reads "YES". It
            ' starts at column 2 so that it matches the item rows written in the loop.
            If txtItem.Text = "YES" Then
                c = 0
                r += 1
                subvno = "Product Description"
                c += 2
                appWorksheet.Cells(r, c).Value = subvno
                FormatRow(r, c, appWorksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

                If Setting.Askbatch = "Y" Then
                    ' For company types that contain "OPTICAL", the batch column is headed with
                    ' the lens fields. Other types use the configured batch heading.
                    If InStr(comptype, "OPTICAL") > 0 Then
                        subvno = "Eye/Sph/Cyl/Axis/Add"
                    Else
                        subvno = Setting.BatchHeading
                    End If

                    c += 1
                    appWorksheet.Cells(r, c).Value = subvno
                    FormatRow(r, c, appWorksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
                Else
                    c += 1
                    appWorksheet.Cells(r, c).Value = ""
                    FormatRow(r, c, appWorksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
                End If

                ' With multi-unit billing the two unit headings come in the order Head2unit, then
                ' Head1unit. This matches item rows, where the first of these columns holds whole
                ' packs and the second holds the leftover units.
                If Setting.MultiUnitBill = "Y" Then
                    subvno = Setting.Head2unit.Trim
                    c += 1
                    appWorksheet.Cells(r, c).Value = subvno
                    FormatRow(r, c, appWorksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

                    subvno = Setting.Head1unit.Trim
                    c += 1
                    appWorksheet.Cells(r, c).Value = subvno
                    FormatRow(r, c, appWorksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
                Else
                    subvno = "Qty"
                    c += 1
                    appWorksheet.Cells(r, c).Value = subvno
                    FormatRow(r, c, appWorksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
                End If

                subvno = "Rate"
                c += 1
                appWorksheet.Cells(r, c).Value = subvno
                FormatRow(r, c, appWorksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)


                subvno = "Amount"
                c += 1
                appWorksheet.Cells(r, c).Value = subvno
                FormatRow(r, c, appWorksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            End If


            Dim rowdt As DataRow
            ' Each row is dispatched on its "tp" value: "ledger" starts a party, "main" is one
            ' bill, "item" is a bill line and "total" is the party subtotal. Rows with any other
            ' value write nothing.
            For Each rowdt In repDt.Rows
                If rowdt("tp") = "ledger" Then
                    ' Adding 2 to r leaves one empty row before each party block.
                    r += 2
                    c = 0
                    subvno = rowdt("lname")
                    c += 2
                    appWorksheet.Cells(r, c).MergeCells = True
                    appWorksheet.Cells(r, c).Value = subvno
                    ' The party name goes in column 2 and is merged through column 5 (c + 3).
                    ' After c += 4, the city goes alone in column 6.
                    FormatRow_Merge(r, c, appWorksheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 2, c + 3)

                    subvno = rowdt("city") & ""
                    c += 4
                    appWorksheet.Cells(r, c).MergeCells = True
                    appWorksheet.Cells(r, c).Value = subvno
                    FormatRow_Merge(r, c, appWorksheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 2, c + 0)

                ElseIf rowdt("tp") = "main" Then
                    r += 1
                    c = 0
                    subvno = rowdt("sno")
                    c += 1
                    appWorksheet.Cells(r, c).Value = subvno
                    FormatRow(r, c, appWorksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                    subvno = rowdt("challan")
                    c += 1
                    ' The cell is set to text format ("@") before the value is written, so Excel
                    ' keeps the bill number as typed, including any leading zeros, and does not
                    ' convert it to a number.
                    appWorksheet.Cells(r, c).NumberFormat = "@"
                    appWorksheet.Cells(r, c).Value = subvno
                    FormatRow(r, c, appWorksheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)



                    ' If the "date" field cannot be converted, Convert.ToDateTime throws. The
                    ' Catch block then reports the error, and the rest of the export is skipped.
                    subvno = Format(Convert.ToDateTime(rowdt("date")), "dd-MM-yyyy")
                    c += 1
                    appWorksheet.Cells(r, c).Value = subvno
                    FormatRow(r, c, appWorksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                    If Setting.MultiUnitBill = "Y" Then
                        c += 1
                        appWorksheet.Cells(r, c).Value = ""
                        FormatRow(r, c, appWorksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Red, Color.White, 2)
                        c += 1
                        appWorksheet.Cells(r, c).Value = ""
                        FormatRow(r, c, appWorksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Red, Color.White, 2)
                    Else
                        c += 1
                        appWorksheet.Cells(r, c).Value = ""
                        FormatRow(r, c, appWorksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Red, Color.White, 2)
                    End If
                    ' Val turns a blank or non-numeric cash value into 0, and a 0 is shown as "-".
                    ' For example, with Setting.Deci = 2 the format is "0.00", so 1250 is written
                    ' as "1250.00".
                    If Val(rowdt("cash")) <> 0 Then
                        subvno = Format(Val(rowdt("cash")), "0." & New String("0", Setting.Deci))
                    Else
                        subvno = "-"
                    End If

                    c += 1
                    appWorksheet.Cells(r, c).Value = subvno
                    FormatRow(r, c, appWorksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    ' Cash is added to the totals before the cancel check below, so the cash of a
                    ' cancelled bill still counts in totCash.
                    totCash += Val(rowdt("cash"))
                    subCash += Val(rowdt("cash"))

                    ' A cancelled bill shows the marker text in the credit column, and its "final"
                    ' value is kept out of totCr and subCr.
                    If rowdt("final") = "** CANCEL **" Then
                        subvno = "** CANCEL **"
                    Else
                        If Val(rowdt("final")) <> 0 Then
                            subvno = Format(Val(rowdt("final")), "0." & New String("0", Setting.Deci))
                        Else
                            subvno = "-"
                        End If
                        totCr += Val(rowdt("final"))
                        subCr += Val(rowdt("final"))
                    End If

                    c += 1
                    appWorksheet.Cells(r, c).Value = subvno
                    FormatRow(r, c, appWorksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                ElseIf rowdt("tp") = "item" Then
                    ' Item rows are read but produce nothing unless txtItem reads "YES"; the row
                    ' cursor does not move in that case.
                    If txtItem.Text = "YES" Then
                        r += 1
                        c = 0
                        subvno = rowdt("billname") & String.Empty
                        c += 2
                        appWorksheet.Cells(r, c).Value = subvno
                        FormatRow(r, c, appWorksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 2)

                        If Setting.Askbatch = "Y" Then
                            subvno = rowdt("batch")
                            c += 1
                            appWorksheet.Cells(r, c).Value = subvno
                            FormatRow(r, c, appWorksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 2)
                        Else
                            c += 1
                            appWorksheet.Cells(r, c).Value = ""
                            FormatRow(r, c, appWorksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 2)
                        End If

                        If Setting.MultiUnitBill = "Y" Then
                            ' Whole packs come from the quantity divided by the pack size,
                            ' truncated. For example, qty 25 with pack 12 gives Int(25 / 12) = 2.
                            subvno = Int(Val(rowdt("qty")) / rowdt("pack"))
                            c += 1
                            appWorksheet.Cells(r, c).Value = subvno
                            FormatRow(r, c, appWorksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 2)
                        End If

                        If Setting.MultiUnitBill = "Y" Then
                            ' The leftover units are the quantity minus the whole packs times the
                            ' pack size: 25 - 2 * 12 = 1 for the example above. Without multi-unit
                            ' billing, the quantity is formatted to Setting.Deci decimals instead.
                            subvno = rowdt("qty") - (Int(Val(rowdt("qty")) / rowdt("pack")) * rowdt("pack"))
                        Else
                            subvno = Format(Val(rowdt("qty")), "0." & New String("0", Setting.Deci))
                        End If

                        c += 1
                        appWorksheet.Cells(r, c).Value = subvno
                        FormatRow(r, c, appWorksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 2)

                        subvno = Format(Val(rowdt("rate")), "0." & New String("0", Setting.Deci))
                        c += 1
                        appWorksheet.Cells(r, c).Value = subvno
                        FormatRow(r, c, appWorksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 2)


                        subvno = Format(Val(rowdt("amount")), "0." & New String("0", Setting.Deci))
                        c += 1
                        appWorksheet.Cells(r, c).Value = subvno
                        FormatRow(r, c, appWorksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 2)
                    End If
                ElseIf rowdt("tp") = "total" Then
                    ' The party subtotal row puts "Party Total " plus the row's "qty" value in
                    ' column 2 and "total" in column 3. The "cash" and "final" values are written
                    ' as they are, without the decimal format used for bill rows.
                    r += 1
                    c = 0
                    subvno = "Party Total " & rowdt("qty")

                    c += 2
                    appWorksheet.Cells(r, c).Value = subvno
                    FormatRow(r, c, appWorksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Red, Color.White, 2)


                    subvno = rowdt("total")
                    c += 1
                    appWorksheet.Cells(r, c).Value = subvno
                    FormatRow(r, c, appWorksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Red, Color.White, 2)

                    If Setting.MultiUnitBill = "Y" Then
                        c += 1
                        appWorksheet.Cells(r, c).Value = ""
                        FormatRow(r, c, appWorksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Red, Color.White, 2)
                        c += 1
                        appWorksheet.Cells(r, c).Value = ""
                        FormatRow(r, c, appWorksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Red, Color.White, 2)
                    Else
                        c += 1
                        appWorksheet.Cells(r, c).Value = ""
                        FormatRow(r, c, appWorksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Red, Color.White, 2)
                    End If
                    subvno = rowdt("cash")
                    c += 1
                    appWorksheet.Cells(r, c).Value = subvno
                    FormatRow(r, c, appWorksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Red, Color.White, 2)
                    subvno = rowdt("final")
                    c += 1
                    appWorksheet.Cells(r, c).Value = subvno
                    FormatRow(r, c, appWorksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Red, Color.White, 2)
                End If

            Next
            r += 1
            c = 0
            ' The bill count comes from totRecord, which is not counted in this loop, so it must
            ' be set before the call.
            subvno = "NO. OF BILLS : " & Format(totRecord, "0")
            c += 2
            appWorksheet.Cells(r, c).Value = subvno
            FormatRow(r, c, appWorksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            subvno = "   Totals : "
            c += 1
            appWorksheet.Cells(r, c).Value = subvno
            FormatRow(r, c, appWorksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            If txtItem.Text = "Yes" Then
                subvno = Format(totQty, "0." & New String("0", Setting.Deci))
                c += 1
                appWorksheet.Cells(r, c).Value = subvno
                FormatRow(r, c, appWorksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            End If


            If Setting.MultiUnitBill = "Y" Then
                c += 1
                appWorksheet.Cells(r, c).Value = ""
                FormatRow(r, c, appWorksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
                c += 1
                appWorksheet.Cells(r, c).Value = ""
                FormatRow(r, c, appWorksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            End If

            ' totCash and totCr here are the sums collected from the "main" rows, formatted to
            ' Setting.Deci decimals.
            subvno = Format(totCash, "0." & New String("0", Setting.Deci))
            c += 1
            appWorksheet.Cells(r, c).Value = subvno
            FormatRow(r, c, appWorksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            subvno = Format(totCr, "0." & New String("0", Setting.Deci))
            c += 1
            appWorksheet.Cells(r, c).Value = subvno
            FormatRow(r, c, appWorksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            r += 1
            c = 0
            subvno = " Net Total : "
            c += 2
            appWorksheet.Cells(r, c).Value = subvno
            FormatRow(r, c, appWorksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)


            ' The net total is cash plus credit. For example, 1500 cash and 2500 credit with two
            ' decimals gives "4000.00".
            subvno = Format(totCash + totCr, "0." & New String("0", Setting.Deci))
            c += 1
            appWorksheet.Cells(r, c).Value = subvno
            FormatRow(r, c, appWorksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' The totals are cleared so that the next export starts from zero.
            totCash = 0
            totCr = 0

            ' The columns are auto-fitted before the footer line is written, so the long footer
            ' text does not widen column 1.
            appWorksheet.Columns.AutoFit()

            ' The footer goes three rows below the net total, in column 1, in Courier New, and is
            ' merged through column 3 by FormatRow_Merge.
            r += 3
            c = 0
            c += 1
            appWorksheet.Cells(r, 1).FONT.Name = "Courier New"
            appWorksheet.Cells(r, 1).Value = "Our software: Northwind Billing 01234567890"
            FormatRow_Merge(r, 1, appWorksheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)
            If Open = "excel" Then
                appWorkbook.SaveAs(ExcelFilename)
                appExcel.Visible = True
            ElseIf Open = "pdf" Then
                ' The PDF export covers pages 1 to 10 of this sheet, at minimum quality, includes
                ' document properties, ignores print areas and opens the file once it is
                ' published.
                appWorksheet.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, pdfFilename, Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else
                appWorkbook.SaveAs(ExcelFilename)
                appExcel.Quit()
            End If

            ' The COM references are handed to releaseObject only on success. An exception skips
            ' these calls and goes straight to the Catch block.
            releaseObject(appExcel)
            releaseObject(appWorkbook)
            releaseObject(appWorksheet)

        Catch ex As Exception
            ' The full exception text is shown in a message box, and the method then continues to
            ' Finally and to closing the wait forms.
            MsgBox(ex.ToString)
        Finally
            ' The local references are cleared and the cursor is restored in every case, including
            ' after an error.
            appExcel = Nothing
            appWorkbook = Nothing
            appWorksheet = Nothing

            c = 0
            r = 0
            Me.Cursor = Cursors.Default
        End Try
        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub

End Class
