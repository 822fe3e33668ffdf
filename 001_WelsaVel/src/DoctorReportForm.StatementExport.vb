' Exports the doctor or patient statement held in repDt to an Excel worksheet through Office
' interop, then saves it as .xls, shows it in Excel, or exports it to PDF, depending on the Open
' argument. It shows the wait forms and writes the company header and the column headings. It then
' walks repDt once, laying out each row by its "tp" value (ledger, main, item or total), and ends
' with grand totals, a net total and a footer. The column layout depends on shared settings:
' MultiUnitBill adds a second spacer column, txtItem "YES" adds item lines, and Askbatch fills the
' batch column. Bill cash and credit are added to the shared totCash and totCr, which are written
' near the end and then zeroed, while totQty and totRecord are only read here.
Imports System.ComponentModel
Imports Microsoft.Office.Interop

Partial Public Class DoctorReportForm
    Inherits Form

    ''' <summary>
    ''' Open chooses the output: "excel" saves and shows the workbook, "pdf" writes only a PDF, and
    ''' any other value saves the .xls and quits Excel. The whole export runs on the calling thread
    ''' and blocks it until Excel is done.
    ''' </summary>
    Sub ReportExport_Statement(Open As String)
        Dim strRow As String = String.Empty

        ' The shadow form is closed and shown again, then it and pleasewaitform are refreshed,
        ' because the Excel work below runs synchronously on this thread and the forms would not
        ' repaint until it finished.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()

        ' Excel is started before the Try, so xlApp is already set when the Catch calls Quit on
        ' it.
        Dim xlApp As Excel.Application
        xlApp = New Excel.Application()
        ' Workbook and sheet start as Nothing so the Catch can tell whether a workbook was ever
        ' created before closing it.
        Dim xlWb As Excel.Workbook = Nothing
        Dim xlWs As Excel.Worksheet = Nothing
        ' Excel cells are 1-based. Each block below sets colIndex to 0 and advances it before
        ' every write, so the value in use is the column being filled.
        Dim colIndex = 0
        Dim rowIndex = 1
        ' Hour, minute and second are not zero-padded, so an export at 9:05:07 ends the name in
        ' "_9_5_7". Two exports in the same second get the same name.
        Dim reportFileName = "Stament_" & Format(Now, "dd-MM-yyyy") & "_" & Now.Hour() & "_" & Now.Minute() & "_" & Now.Second()
        ' ExcelFilename is not declared in this method, so the path stays visible to the rest of
        ' the form after the export.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & reportFileName & ".xls"
        ' The PDF path is the same base name without the .xls extension and is handed to
        ' ExportAsFixedFormat as it stands.
        Dim ExcelFileNamePdf = My.Application.Info.DirectoryPath & "\reports\" & reportFileName
        Dim Cno As String = String.Empty
        Try
            Me.Cursor = Cursors.WaitCursor
            xlWb = xlApp.Workbooks.Add
            xlWs = xlWb.ActiveSheet

            ' Six columns are S.NO., NUMBER, DATE, one spacer, CASH and CREDIT. Multi-unit bills
            ' add a second spacer, giving 7. The title rows pass this width on.
            Dim colmax As Integer = 6
            If setting.MultiUnitBill = "Y" Then
                colmax += 1
            End If
            colIndex = 1
            rowIndex = 1
            ' Each of the four title rows puts its text in column 2 and passes colmax with
            ' StyleExcel.Merge to FormatRow. Only the last argument differs: 13 for the company
            ' name and 2 for the rest.
            xlWs.Cells(rowIndex, colmax).MergeCells = True
            xlWs.Cells(rowIndex, 2).Value = compname
            FormatRow(rowIndex, colmax, xlWs, StyleExcel.Merge, StyleExcel.Ledger, System.Drawing.Color.Navy, System.Drawing.Color.White, 13)

            rowIndex += 1
            xlWs.Cells(rowIndex, colmax).MergeCells = True
            xlWs.Cells(rowIndex, 2).Value = companyadd
            FormatRow(rowIndex, colmax, xlWs, StyleExcel.Merge, StyleExcel.Ledger, System.Drawing.Color.Navy, System.Drawing.Color.White, 2)

            rowIndex += 1
            xlWs.Cells(rowIndex, colmax).MergeCells = True
            xlWs.Cells(rowIndex, 2).Value = companyAdd1 & " " & companyAdd2
            FormatRow(rowIndex, colmax, xlWs, StyleExcel.Merge, StyleExcel.Ledger, System.Drawing.Color.Navy, System.Drawing.Color.White, 2)

            rowIndex += 1
            xlWs.Cells(rowIndex, colmax).MergeCells = True

            ' Any myReportFor other than "doctor" uses the patient heading. Both dates are written
            ' as dd-MM-yyyy text.
            strRow = If(myReportFor = "doctor", setting.DoctorNameHed, setting.PatientNameHed) + " STATEMENT From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            xlWs.Cells(rowIndex, 2).Value = strRow
            FormatRow(rowIndex, colmax, xlWs, StyleExcel.Merge, StyleExcel.Ledger, System.Drawing.Color.Navy, System.Drawing.Color.White, 2)
            ' colIndex is still 1 here, so the range is cell A to cell A and only column A is
            ' auto-fitted at this point.
            xlWs.range(xlWs.cells(rowIndex, colIndex), xlWs.cells(rowIndex, 1)).EntireColumn.AutoFit

            colIndex = 0
            rowIndex += 1

            colIndex += 1
            xlWs.Cells(rowIndex, colIndex).Value = "S.NO."
            FormatRow(rowIndex, colIndex, xlWs, StyleExcel.TopHeading, StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)
            colIndex += 1
            xlWs.Cells(rowIndex, colIndex).Value = "NUMBER"
            FormatRow(rowIndex, colIndex, xlWs, StyleExcel.TopHeading, StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)
            colIndex += 1
            xlWs.Cells(rowIndex, colIndex).Value = "DATE"
            FormatRow(rowIndex, colIndex, xlWs, StyleExcel.TopHeading, StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)
            ' The spacer headings are blank. They hold the places that item rows later fill with
            ' quantity, so CASH and CREDIT land in columns 6 and 7 with multi-unit bills, or 5 and
            ' 6 without.
            If setting.MultiUnitBill = "Y" Then
                colIndex += 1
                xlWs.Cells(rowIndex, colIndex).Value = ""
                FormatRow(rowIndex, colIndex, xlWs, StyleExcel.TopHeading, StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)

                colIndex += 1
                xlWs.Cells(rowIndex, colIndex).Value = ""
                FormatRow(rowIndex, colIndex, xlWs, StyleExcel.TopHeading, StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)
            Else
                colIndex += 1
                xlWs.Cells(rowIndex, colIndex).Value = ""
                FormatRow(rowIndex, colIndex, xlWs, StyleExcel.TopHeading, StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)

            End If
            colIndex += 1
            xlWs.Cells(rowIndex, colIndex).Value = "CASH"
            FormatRow(rowIndex, colIndex, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)
            colIndex += 1
            xlWs.Cells(rowIndex, colIndex).Value = "CREDIT"
            FormatRow(rowIndex, colIndex, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)

            ' The item subheading starts in column 2, under NUMBER. Without multi-unit it reads
            ' Product Description, batch, Qty, Rate and Amount in columns 2 to 6, so Rate sits
            ' under CASH and Amount under CREDIT.
            If txtItem.Text = "YES" Then
                colIndex = 0
                rowIndex += 1
                strRow = "Product Description"
                colIndex += 2
                xlWs.Cells(rowIndex, colIndex).Value = strRow
                FormatRow(rowIndex, colIndex, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)
                If setting.Askbatch = "Y" Then
                    ' Any company type containing "OPTICAL" gets the fixed eye-prescription
                    ' heading in place of the configured batch heading.
                    If InStr(comptype, "OPTICAL") > 0 Then
                        strRow = "Eye/Sph/Cyl/Axis/Add"
                    Else
                        strRow = setting.BatchHeading
                    End If
                    colIndex += 1
                    xlWs.Cells(rowIndex, colIndex).Value = strRow
                    FormatRow(rowIndex, colIndex, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)
                Else
                    colIndex += 1
                    xlWs.Cells(rowIndex, colIndex).Value = ""
                    FormatRow(rowIndex, colIndex, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)
                End If

                ' Multi-unit bills split quantity into two columns: Head2unit first, holding whole
                ' packs, then Head1unit, holding the remaining units.
                If setting.MultiUnitBill = "Y" Then
                    strRow = setting.Head2unit.Trim
                    colIndex += 1
                    xlWs.Cells(rowIndex, colIndex).Value = strRow
                    FormatRow(rowIndex, colIndex, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)

                    strRow = setting.Head1unit.Trim
                    colIndex += 1
                    xlWs.Cells(rowIndex, colIndex).Value = strRow
                    FormatRow(rowIndex, colIndex, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)
                Else
                    strRow = "Qty"
                    colIndex += 1
                    xlWs.Cells(rowIndex, colIndex).Value = strRow
                    FormatRow(rowIndex, colIndex, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)
                End If

                strRow = "Rate"
                colIndex += 1
                xlWs.Cells(rowIndex, colIndex).Value = strRow
                FormatRow(rowIndex, colIndex, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)
                strRow = "Amount"
                colIndex += 1
                xlWs.Cells(rowIndex, colIndex).Value = strRow
                FormatRow(rowIndex, colIndex, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)
            End If
            ' Rows are written in table order, each to the next sheet row. Rows whose tp matches
            ' none of the four kinds write nothing and do not move rowIndex.
            For Each DR As DataRow In repDt.Rows
                If DR("tp") = "ledger" Then
                    ' Advancing by 2 leaves one blank row before each party's block.
                    rowIndex += 2
                    colIndex = 0
                    strRow = DR("lname")
                    colIndex += 2
                    xlWs.Cells(rowIndex, colIndex).MergeCells = True
                    xlWs.Cells(rowIndex, colIndex).Value = strRow
                    ' The party name goes in column 2, and 5 is passed as the last argument to
                    ' FormatRow_Merge.
                    FormatRow_Merge(rowIndex, colIndex, xlWs, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 2, colIndex + 3)

                    ' Appending an empty string turns a null city into an empty string before it
                    ' is written.
                    strRow = DR("city") & ""
                    ' The city lands in column 6, which is CASH with multi-unit bills and CREDIT
                    ' without.
                    colIndex += 4
                    xlWs.Cells(rowIndex, colIndex).MergeCells = True
                    xlWs.Cells(rowIndex, colIndex).Value = strRow
                    FormatRow_Merge(rowIndex, colIndex, xlWs, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 2, colIndex + 0)

                ElseIf DR("tp") = "main" Then
                    rowIndex += 1
                    colIndex = 0
                    strRow = DR("sno")
                    colIndex += 1
                    xlWs.Cells(rowIndex, colIndex).Value = strRow

                    FormatRow(rowIndex, colIndex, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.White, 2)

                    strRow = DR("challan")
                    colIndex += 1
                    ' The text format is set before the value, so Excel keeps the bill number as
                    ' typed, with leading zeros, instead of converting it to a number.
                    xlWs.Cells(rowIndex, colIndex).NumberFormat = "@"
                    xlWs.Cells(rowIndex, colIndex).Value = strRow

                    FormatRow(rowIndex, colIndex, xlWs, StyleExcel.SubHeading, StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.White, 2)
                    ' The date is converted and written as dd-MM-yyyy text, not as an Excel date
                    ' value.
                    strRow = Format(Convert.ToDateTime(DR("date")), "dd-MM-yyyy")
                    colIndex += 1
                    xlWs.Cells(rowIndex, colIndex).Value = strRow
                    FormatRow(rowIndex, colIndex, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.White, 2)
                    If setting.MultiUnitBill = "Y" Then
                        colIndex += 1
                        xlWs.Cells(rowIndex, colIndex).Value = ""
                        FormatRow(rowIndex, colIndex, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Red, System.Drawing.Color.White, 2)
                        colIndex += 1
                        xlWs.Cells(rowIndex, colIndex).Value = ""
                        FormatRow(rowIndex, colIndex, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Red, System.Drawing.Color.White, 2)
                    Else
                        colIndex += 1
                        xlWs.Cells(rowIndex, colIndex).Value = ""
                        FormatRow(rowIndex, colIndex, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Red, System.Drawing.Color.White, 2)
                    End If
                    ' The format string has setting.Deci zeros after the point. With Deci 2, a
                    ' cash of 12.5 is written as "12.50", and zero is shown as "-".
                    If Val(DR("cash")) <> 0 Then
                        strRow = Format(Val(DR("cash")), "0." & New String("0", setting.Deci))
                    Else
                        strRow = "-"
                    End If
                    colIndex += 1
                    xlWs.Cells(rowIndex, colIndex).Value = strRow
                    FormatRow(rowIndex, colIndex, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.White, 2)

                    ' Cash is added to both running totals before the cancel check, so a cancelled
                    ' bill's cash still counts toward totCash.
                    totCash += Val(DR("cash"))
                    subCash += Val(DR("cash"))
                    ' A cancelled bill shows the marker text in the credit column and adds nothing
                    ' to totCr or subCr.
                    If DR("final") = "** CANCEL **" Then
                        strRow = "** CANCEL **"
                    Else
                        If Val(DR("final")) <> 0 Then
                            strRow = Format(Val(DR("final")), "0." & New String("0", setting.Deci))
                        Else
                            strRow = "-"
                        End If
                        totCr += Val(DR("final"))
                        subCr += Val(DR("final"))
                    End If

                    colIndex += 1
                    xlWs.Cells(rowIndex, colIndex).Value = strRow
                    FormatRow(rowIndex, colIndex, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.White, 2)

                ElseIf DR("tp") = "item" Then
                    ' When items are not shown, item rows are skipped entirely and take no sheet
                    ' row.
                    If txtItem.Text = "YES" Then
                        rowIndex += 1
                        colIndex = 0
                        strRow = DR("billname") & String.Empty
                        colIndex += 2
                        xlWs.Cells(rowIndex, colIndex).Value = strRow
                        FormatRow(rowIndex, colIndex, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 2)

                        If setting.Askbatch = "Y" Then
                            strRow = DR("batch")
                            colIndex += 1
                            xlWs.Cells(rowIndex, colIndex).Value = strRow
                            FormatRow(rowIndex, colIndex, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 2)
                        Else
                            colIndex += 1
                            xlWs.Cells(rowIndex, colIndex).Value = ""
                            FormatRow(rowIndex, colIndex, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 2)
                        End If

                        If setting.MultiUnitBill = "Y" Then
                            ' Whole packs are the quantity divided by the pack size, with the
                            ' fraction dropped. For a qty of 25 and a pack of 12, Int(25 / 12) is
                            ' 2.
                            strRow = Int(Val(DR("qty")) / DR("pack"))
                            colIndex += 1
                            xlWs.Cells(rowIndex, colIndex).Value = strRow
                            FormatRow(rowIndex, colIndex, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 2)
                        End If

                        If setting.MultiUnitBill = "Y" Then
                            ' The remainder is the quantity less whole packs times pack size: 25 -
                            ' 2 * 12 = 1. It is not given the decimal format.
                            strRow = DR("qty") - (Int(Val(DR("qty")) / DR("pack")) * DR("pack"))
                        Else
                            strRow = Format(Val(DR("qty")), "0." & New String("0", setting.Deci))
                        End If
                        colIndex += 1
                        xlWs.Cells(rowIndex, colIndex).Value = strRow
                        FormatRow(rowIndex, colIndex, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 2)

                        ' Rate and amount fill the last two columns, under CASH and CREDIT,
                        ' matching the item subheading.
                        strRow = Format(Val(DR("rate")), "0." & New String("0", setting.Deci))
                        colIndex += 1
                        xlWs.Cells(rowIndex, colIndex).Value = strRow

                        FormatRow(rowIndex, colIndex, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 2)

                        strRow = Format(Val(DR("amount")), "0." & New String("0", setting.Deci))
                        colIndex += 1
                        xlWs.Cells(rowIndex, colIndex).Value = strRow
                        FormatRow(rowIndex, colIndex, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 2)
                    End If
                ElseIf DR("tp") = "total" Then
                    rowIndex += 1
                    colIndex = 0
                    ' Party totals are written as stored in the table. They are not formatted here
                    ' and are not added to totCash or totCr.
                    strRow = "Party Total " & DR("qty")
                    colIndex += 2
                    xlWs.Cells(rowIndex, colIndex).Value = strRow
                    FormatRow(rowIndex, colIndex, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Red, System.Drawing.Color.White, 2)
                    strRow = DR("total")
                    colIndex += 1
                    xlWs.Cells(rowIndex, colIndex).Value = strRow
                    FormatRow(rowIndex, colIndex, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Red, System.Drawing.Color.White, 2)
                    If setting.MultiUnitBill = "Y" Then
                        colIndex += 1
                        xlWs.Cells(rowIndex, colIndex).Value = ""
                        FormatRow(rowIndex, colIndex, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Red, System.Drawing.Color.White, 2)
                        colIndex += 1
                        xlWs.Cells(rowIndex, colIndex).Value = ""
                        FormatRow(rowIndex, colIndex, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Red, System.Drawing.Color.White, 2)
                    Else
                        colIndex += 1
                        xlWs.Cells(rowIndex, colIndex).Value = ""
                        FormatRow(rowIndex, colIndex, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Red, System.Drawing.Color.White, 2)
                    End If
                    strRow = DR("cash")
                    colIndex += 1
                    xlWs.Cells(rowIndex, colIndex).Value = strRow
                    FormatRow(rowIndex, colIndex, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Red, System.Drawing.Color.White, 2)

                    strRow = DR("final")
                    colIndex += 1
                    xlWs.Cells(rowIndex, colIndex).Value = strRow
                    FormatRow(rowIndex, colIndex, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Red, System.Drawing.Color.White, 2)
                End If
            Next
            ' The grand total row puts the bill count in column 2 and the label in column 3. The
            ' columns after it follow the existing note below.
            rowIndex += 1
            colIndex = 0

            strRow = "NO. OF BILLS : " & Format(totRecord, "0")
            colIndex += 2
            xlWs.Cells(rowIndex, colIndex).Value = strRow
            FormatRow(rowIndex, colIndex, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)
            strRow = "   Totals : "
            colIndex += 1
            xlWs.Cells(rowIndex, colIndex).Value = strRow
            FormatRow(rowIndex, colIndex, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)
            ' Without multi-unit bills the one spacer column takes the quantity total, under the
            ' items' Qty, or stays blank when items are not shown, so the cash and credit totals
            ' stay under the bills' cash and credit.
            If txtItem.Text = "YES" And setting.MultiUnitBill <> "Y" Then
                strRow = Format(totQty, "0." & New String("0", setting.Deci))
                colIndex += 1
                xlWs.Cells(rowIndex, colIndex).Value = strRow
                FormatRow(rowIndex, colIndex, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)
            End If
            ' With multi-unit bills both spacer columns stay blank and totQty is not shown, so the
            ' totals fall in columns 6 and 7.
            If setting.MultiUnitBill = "Y" Then
                colIndex += 1
                xlWs.Cells(rowIndex, colIndex).Value = ""
                FormatRow(rowIndex, colIndex, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)

                colIndex += 1
                xlWs.Cells(rowIndex, colIndex).Value = ""
                FormatRow(rowIndex, colIndex, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)
            ElseIf txtItem.Text <> "YES" Then
                colIndex += 1
                xlWs.Cells(rowIndex, colIndex).Value = ""
                FormatRow(rowIndex, colIndex, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)
            End If
            ' totCash and totCr hold only what the main rows added during this run, formatted with
            ' setting.Deci decimals.
            strRow = Format(totCash, "0." & New String("0", setting.Deci))
            colIndex += 1
            xlWs.Cells(rowIndex, colIndex).Value = strRow
            FormatRow(rowIndex, colIndex, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)
            strRow = Format(totCr, "0." & New String("0", setting.Deci))
            colIndex += 1
            xlWs.Cells(rowIndex, colIndex).Value = strRow
            FormatRow(rowIndex, colIndex, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)

            rowIndex += 1
            colIndex = 0
            strRow = " Net Total : "
            colIndex += 2
            xlWs.Cells(rowIndex, colIndex).Value = strRow
            FormatRow(rowIndex, colIndex, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)
            ' The net total is cash plus credit. With totCash 150 and totCr 350.5 at Deci 2, it is
            ' written as "500.50" in column 3.
            strRow = Format(CDbl(totCash) + CDbl(totCr), "0." & New String("0", setting.Deci))
            colIndex += 1
            xlWs.Cells(rowIndex, colIndex).Value = strRow
            FormatRow(rowIndex, colIndex, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)
            ' Both totals are zeroed here so the next export starts from zero. This happens only
            ' on a successful run.
            totCash = 0
            totCr = 0
            ' Columns are auto-fitted before the footer is written, so the footer text does not
            ' widen column A.
            xlWs.Columns.AutoFit()
            ' Advancing by 3 leaves two blank rows above the footer.
            rowIndex += 3
            colIndex = 0
            colIndex += 1
            xlWs.Cells(rowIndex, 1).FONT.Name = "Courier New"
            xlWs.Cells(rowIndex, 1).Value = "Our software: Fabrikam 00000000000"
            ' The footer starts in column 1, and 3 is passed as the last argument to
            ' FormatRow_Merge.
            FormatRow_Merge(rowIndex, 1, xlWs, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            ' In the "excel" branch the workbook is saved to ExcelFilename and Excel is made
            ' visible, leaving it running for the user.
            If Open = "excel" Then
                xlWb.SaveAs(ExcelFilename)
                xlApp.Visible = True
            ElseIf Open = "pdf" Then
                ' In the "pdf" branch only the active sheet is exported. No .xls is saved in this
                ' branch.
                xlWs.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, ExcelFileNamePdf)

            Else
                ' Any other Open value saves the .xls and quits Excel without showing it.
                xlWb.SaveAs(ExcelFilename)
                xlApp.Quit()
            End If
            releaseObject(xlApp)
            releaseObject(xlWb)
            releaseObject(xlWs)
        Catch ex As Exception
            ' Any failure above shows the full exception text, closes the workbook unsaved and
            ' quits Excel. The Finally block still restores the cursor, and the wait form still
            ' closes after it.
            MsgBox(ex.ToString)
            If xlWb IsNot Nothing Then xlWb.Close(False)
            xlApp.Quit()

        Finally
            ' The local references and counters are cleared and the cursor is restored whether the
            ' export succeeded or the Catch ran.
            xlApp = Nothing
            xlWb = Nothing
            xlWs = Nothing
            colIndex = 0
            rowIndex = 0
            Me.Cursor = Cursors.Default
        End Try
        ' The wait forms close in the reverse order they were shown, after the Try, so they close
        ' on success and on a handled failure alike.
        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub


End Class
