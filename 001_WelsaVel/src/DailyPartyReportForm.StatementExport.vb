' Builds a party statement as an Excel worksheet from the rows of the form's repDt table, then
' opens it in Excel, exports it to PDF, or saves it and quits Excel, depending on the Open
' argument. The sheet is written top to bottom: company title rows, a bill column header, an
' optional item sub-header, one block per data row chosen by its "tp" value, grand totals, and a
' footer. A row cursor and a column cursor track placement, and every write first advances the
' column, so the cursor always names the cell just written. The method reads repDt, totQty and
' totRecord, which must already be filled. It adds bill amounts into totCash and totCr and clears
' both once the grand totals are written.
#Disable Warning BC42105, BC42105, BC42105
Imports System.Data.SqlClient
Imports easMail
Imports System.Drawing
Imports easSMS
Imports EasyReportingWeb
Imports Microsoft.Office.Interop
Imports Ionic.Zip
Imports System.Threading.Thread
Imports WavesReports

Partial Public Class DailyPartyReportForm

    Sub ReportExport_Statement(ByVal Open As String)
        Dim ExportStr As String = String.Empty
        ' Any shadow left open is closed first, so the wait display is shown again from a known
        ' state.
        WaitShadow.Close()


        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        ' The labels change before the long Excel work starts on this thread, and the Refresh
        ' calls make the new text paint now instead of after the export.
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()


        ' Excel is started before the Try, so a failure to create the application goes to the
        ' caller and does not reach the Catch below.
        Dim ExcelApp As Excel.Application = New Excel.Application
        Dim ExcelWorkbook As Excel.Workbook = Nothing
        Dim ExcelWorksheet As Excel.Worksheet = Nothing
        Dim xlColPos As Integer = 0
        Dim xlRowPos As Integer = 1
        Dim xlFilePath As String

        Dim filename As String
        Dim destinationFileName As String
        ' The file name is the date followed by the hour, minute and second, so exports made in
        ' different seconds get different names.
        filename = "PartyStament_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second

        ' ExcelFilename is a form field, not a local, and is the path used by the Excel and
        ' save-only branches. destinationFileName has no extension and is used only for the PDF
        ' export.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & filename & ".xls"
        destinationFileName = My.Application.Info.DirectoryPath & "\reports\" & filename

        xlFilePath = ""

        Try

            Me.Cursor = Cursors.WaitCursor
            ExcelWorkbook = ExcelApp.Workbooks.Add

            ExcelWorksheet = CType(ExcelWorkbook.ActiveSheet, Excel.Worksheet)
            ' mxColumn is the last column of the bill layout: S.NO, NUMBER, DATE, one spacer, CASH
            ' and CREDIT make 6 columns. Multi-unit bills use two spacers, which gives 7. The
            ' title rows pass this value so they span the full table.
            Dim mxColumn As Integer = 6
            If Setting.MultiUnitBill = "Y" Then
                mxColumn = mxColumn + 1
            End If

            xlColPos = 1
            xlRowPos = 1
            ' Each title row marks the cell at mxColumn as merged and puts its text in column 2.
            ' The merge style and span are then handed to SharedExport.FormatRow with mxColumn as
            ' the column.
            ExcelWorksheet.Cells(xlRowPos, mxColumn).MergeCells = True
            ExcelWorksheet.Cells(xlRowPos, 2).Value = CompanyModule.compname
            SharedExport.FormatRow(xlRowPos, mxColumn, ExcelWorksheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 13)


            xlRowPos += 1
            ExcelWorksheet.Cells(xlRowPos, mxColumn).MergeCells = True
            ExcelWorksheet.Cells(xlRowPos, 2).Value = CompanyModule.companyadd
            SharedExport.FormatRow(xlRowPos, mxColumn, ExcelWorksheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)


            xlRowPos += 1
            ExcelWorksheet.Cells(xlRowPos, mxColumn).MergeCells = True
            ExcelWorksheet.Cells(xlRowPos, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            SharedExport.FormatRow(xlRowPos, mxColumn, ExcelWorksheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)


            xlRowPos += 1
            ExcelWorksheet.Cells(xlRowPos, mxColumn).MergeCells = True
            Dim str As String = String.Empty

            str = "PARTY STATEMENT From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            ExcelWorksheet.Cells(xlRowPos, 2).Value = str
            SharedExport.FormatRow(xlRowPos, mxColumn, ExcelWorksheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' At this point xlColPos is 1, so the range runs from column 1 to column 1 and only
            ' the first column is auto-fitted.
            CType(ExcelWorksheet, Excel._Worksheet).Range(ExcelWorksheet.Cells(xlRowPos, xlColPos), ExcelWorksheet.Cells(xlRowPos, 1)).EntireColumn.AutoFit()

            ' From here xlColPos restarts at 0 and is incremented before each write, so the first
            ' cell of the row lands in column 1.
            xlColPos = 0
            xlRowPos += 1

            xlColPos += 1
            ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = "S.NO."
            SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver)

            xlColPos += 1
            ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = "NUMBER"
            SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver)

            xlColPos += 1
            ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = "DATE"
            SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver)
            ' The spacer columns sit between DATE and CASH. With multi-unit bills there are two
            ' (columns 4 and 5), so CASH is column 6 and CREDIT is column 7. Otherwise the single
            ' spacer is column 4, CASH is column 5 and CREDIT is column 6.
            If Setting.MultiUnitBill = "Y" Then
                xlColPos += 1
                ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ""
                SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver)

                xlColPos += 1
                ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ""
                SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver)
            Else
                xlColPos += 1
                ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ""
                SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver)
            End If


            xlColPos += 1
            ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = "CASH"
            SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver)

            xlColPos += 1
            ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = "CREDIT"
            SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver)

            ' The item sub-header gets its own row and starts at column 2, so the item columns
            ' line up under the bill columns. Without multi-unit bills, Qty falls in column 4
            ' under the spacer, with Rate and Amount under CASH and CREDIT. With multi-unit bills,
            ' the two unit headings fill spacer columns 4 and 5.
            If txtItem.Text = "YES" Then

                xlColPos = 0
                xlRowPos += 1
                ExportStr = "Product Description"
                xlColPos += 2
                ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ExportStr
                SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver)

                ' When batches are not asked, column 3 is still written with an empty heading, so
                ' the later columns keep their places.
                If Setting.Askbatch = "Y" Then
                    ' InStr returns a position greater than 0 only when comptype contains
                    ' "OPTICAL". In that case the optical heading replaces the configured batch
                    ' heading.
                    If InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
                        ExportStr = "Eye/Sph/Cyl/Axis/Add"
                    Else
                        ExportStr = Setting.BatchHeading
                    End If

                    xlColPos += 1
                    ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ExportStr
                    SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver)
                Else
                    xlColPos += 1
                    ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ""
                    SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver)
                End If
                ' Head2unit is written before Head1unit. Item rows follow the same order: the
                ' whole-pack count first, then the remainder.
                If Setting.MultiUnitBill = "Y" Then
                    ExportStr = Setting.Head2unit.Trim
                    xlColPos += 1
                    ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ExportStr
                    SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver)
                    ExportStr = Setting.Head1unit.Trim
                    xlColPos += 1
                    ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ExportStr
                    SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver)
                Else
                    ExportStr = "Qty"
                    xlColPos += 1
                    ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ExportStr
                    SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver)
                End If

                ExportStr = "Rate"
                xlColPos += 1
                ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ExportStr
                SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver)

                ExportStr = "Amount"
                xlColPos += 1
                ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ExportStr
                SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver)

            End If

            ' Each row's "tp" value picks its layout: ledger, main, item or total. A row with any
            ' other value writes nothing and does not move the row cursor.
            For Each repDr As DataRow In repDt.Rows
                If repDr("tp") = "ledger" Then
                    ' A ledger heading moves down two rows, leaving a blank row between one
                    ' party's block and the previous one.
                    xlRowPos += 2
                    xlColPos = 0
                    ExportStr = repDr("lname")
                    xlColPos += 2
                    ExcelWorksheet.Cells(xlRowPos, xlColPos).MergeCells = True
                    ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ExportStr
                    ' The party name is written at column 2, and the call passes xlColPos + 3,
                    ' which is 5, as its last argument.
                    SharedExport.FormatRow_Merge(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White, 2, xlColPos + 3)


                    ' The city column is reached by adding 4 to the column cursor: 2 + 4 gives
                    ' column 6. Appending an empty string turns a DBNull city into an empty text
                    ' instead of failing the assignment.
                    ExportStr = repDr("city") & ""
                    xlColPos += 4
                    ExcelWorksheet.Cells(xlRowPos, xlColPos).MergeCells = True
                    ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ExportStr
                    SharedExport.FormatRow_Merge(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White, 2, xlColPos + 0)


                ElseIf repDr("tp") = "main" Then
                    xlRowPos = xlRowPos + 1
                    xlColPos = 0

                    ExportStr = repDr("sno")
                    xlColPos += 1
                    ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ExportStr
                    SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.White)

                    ExportStr = repDr("challan")
                    xlColPos += 1
                    ' The text format "@" is set before the value, so Excel keeps the challan
                    ' number as typed and does not turn it into a number.
                    ExcelWorksheet.Cells(xlRowPos, xlColPos).NumberFormat = "@"
                    ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ExportStr
                    SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White)

                    ' The date is written as preformatted dd-MM-yyyy text, not as a date value.
                    ExportStr = Format((Convert.ToDateTime(repDr("date"))), "dd-MM-yyyy")
                    xlColPos += 1
                    ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ExportStr
                    SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.White)

                    ' Blank spacer cells are written here too, so CASH and CREDIT land in the same
                    ' columns as the header: 6 and 7 with multi-unit bills, 5 and 6 without.
                    If Setting.MultiUnitBill = "Y" Then
                        xlColPos += 1
                        ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ""
                        SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.White)

                        xlColPos += 1
                        ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ""
                        SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.White)
                    Else
                        xlColPos += 1
                        ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ""
                        SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.White)
                    End If


                    ' A non-zero cash amount is formatted with Setting.Deci decimals, and zero is
                    ' shown as "-". For example, with Deci = 2 the format is "0.00" and 12.5
                    ' becomes "12.50".
                    If Val(repDr("cash")) <> 0 Then
                        ExportStr = Format(Val(repDr("cash")), "0." & New String("0", Setting.Deci))
                    Else
                        ExportStr = "-"
                    End If
                    xlColPos += 1
                    ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ExportStr
                    SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.White)
                    ' Cash is added to both running totals for every main row, including cancelled
                    ' ones.
                    totCash = totCash + Val(repDr("cash"))
                    subCash = subCash + Val(repDr("cash"))


                    ' A cancelled bill shows the marker text in the credit column, and its credit
                    ' is not added to totCr or subCr.
                    If repDr("final") = "** CANCEL **" Then
                        ExportStr = "** CANCEL **"
                    Else
                        If Val(repDr("final")) <> 0 Then
                            ExportStr = Format(Val(repDr("final")), "0." & New String("0", Setting.Deci))
                        Else
                            ExportStr = "-"
                        End If
                        totCr = totCr + Val(repDr("final"))
                        subCr = subCr + Val(repDr("final"))
                    End If

                    xlColPos += 1
                    ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ExportStr
                    SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.White)


                ElseIf repDr("tp") = "item" Then
                    ' Item rows are written only when items are shown. When they are hidden, the
                    ' rows are skipped without using a sheet row.
                    If txtItem.Text = "YES" Then
                        xlRowPos = xlRowPos + 1
                        xlColPos = 0
                        ExportStr = repDr("billname") & String.Empty
                        xlColPos += 2
                        ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ExportStr
                        SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)

                        ' The batch column is always filled, with an empty value when batches are
                        ' not asked, so quantity, rate and amount keep their columns.
                        If Setting.Askbatch = "Y" Then
                            ExportStr = repDr("batch")
                            xlColPos += 1
                            ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ExportStr
                            SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
                        Else
                            xlColPos += 1
                            ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ""
                            SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
                        End If
                        If Setting.MultiUnitBill = "Y" Then
                            ' The whole-pack count is the quantity divided by the pack size and
                            ' truncated. For example, qty 25 with pack 12 gives 2 in the first
                            ' unit column.
                            ExportStr = Int(Val(repDr("qty")) / repDr("pack"))
                            xlColPos += 1
                            ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ExportStr
                            SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
                        End If
                        If Setting.MultiUnitBill = "Y" Then
                            ' The second unit column gets the remainder after whole packs: 25 - 2
                            ' * 12 = 1. This value is not formatted with Setting.Deci. Without
                            ' multi-unit bills, this single column holds the full quantity with
                            ' Setting.Deci decimals.
                            ExportStr = repDr("qty") - (Int(Val(repDr("qty")) / repDr("pack"))) * repDr("pack")
                        Else
                            ExportStr = Format(Val(repDr("qty")), "0." & New String("0", Setting.Deci))
                        End If
                        xlColPos += 1
                        ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ExportStr
                        SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)

                        ExportStr = Format(Val(repDr("rate")), "0." & New String("0", Setting.Deci))
                        xlColPos += 1
                        ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ExportStr
                        SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)

                        ExportStr = Format(Val(repDr("amount")), "0." & New String("0", Setting.Deci))
                        xlColPos += 1
                        ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ExportStr
                        SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
                    End If


                ElseIf repDr("tp") = "total" Then
                    xlRowPos += 1
                    xlColPos = 0
                    ' The party total row shows the row's qty value after the label in column 2,
                    ' then its total in column 3.
                    ExportStr = "Party Total " & repDr("qty")
                    xlColPos += 2
                    ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ExportStr
                    SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.White)

                    ExportStr = repDr("total")
                    xlColPos += 1
                    ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ExportStr
                    SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.White)

                    ' The spacer cells keep the party's cash and final values under CASH and
                    ' CREDIT.
                    If Setting.MultiUnitBill = "Y" Then
                        xlColPos += 1
                        ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ""
                        SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.White)

                        xlColPos += 1
                        ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ""
                        SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.White)
                    Else
                        xlColPos += 1
                        ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ""

                        SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.White)
                    End If

                    ' The cash and final values of a total row are written as they come from the
                    ' table, without Setting.Deci formatting.
                    ExportStr = repDr("cash")
                    xlColPos += 1
                    ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ExportStr
                    SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.White)

                    ExportStr = repDr("final")
                    xlColPos += 1
                    ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ExportStr
                    SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.White)

                End If

            Next

            xlRowPos += 1
            xlColPos = 0
            ' totRecord and totQty are form fields that are only read here. Their values come from
            ' whatever filled repDt.
            ExportStr = "NO. OF BILLS : " & Format(totRecord, "0")
            xlColPos += 2
            ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ExportStr
            SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver)

            ' The "Totals" label takes column 3, in line with the DATE column, so the numbers that
            ' follow start under the spacer columns.
            ExportStr = "   Totals : "
            xlColPos += 1
            ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ExportStr
            SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver)

            'Qty-Total-xlrowpos
            ' Without multi-unit bills the one spacer column takes the quantity total, under the
            ' items' Qty, or stays blank when items are not shown, so the cash and credit totals
            ' stay under the bills' cash and credit.
            If txtItem.Text = "YES" And Setting.MultiUnitBill <> "Y" Then
                ' For example, without multi-unit bills and with items shown, the quantity total
                ' goes in column 4 under Qty, and the cash and credit totals go in columns 5 and
                ' 6.
                ExportStr = Format(totQty, "0." & New String("0", Setting.Deci))
                xlColPos += 1
                ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ExportStr
                SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver)
            End If
            If Setting.MultiUnitBill = "Y" Then
                xlColPos += 1
                ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ""
                SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver)

                xlColPos += 1
                ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ""
                SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver)
            ElseIf txtItem.Text <> "YES" Then
                xlColPos += 1
                ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ""
                SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver)
            End If

            ' The grand totals are formatted the same way as bill amounts. They are built only
            ' from main rows, so cancelled credit is left out.
            ExportStr = Format(totCash, "0." & New String("0", Setting.Deci))
            xlColPos += 1
            ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ExportStr
            SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver)

            ExportStr = Format(totCr, "0." & New String("0", Setting.Deci))
            xlColPos += 1
            ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ExportStr
            SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver)

            xlRowPos += 1
            xlColPos = 0
            ExportStr = " Net Total : "
            xlColPos += 2
            ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ExportStr
            SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver)

            ' The net total is cash plus credit. For example, 100 cash and 250.5 credit with Deci
            ' = 2 give "350.50" in column 3.
            ExportStr = Format(totCash + totCr, "0." & New String("0", Setting.Deci))
            xlColPos += 1
            ExcelWorksheet.Cells(xlRowPos, xlColPos).Value = ExportStr
            SharedExport.FormatRow(xlRowPos, xlColPos, ExcelWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver)

            ' These totals are form fields and are accumulated across the loop, so clearing them
            ' here lets the next export start from zero.
            totCash = 0
            totCr = 0
            ' Columns are fitted before the footer is written, so the footer text does not widen
            ' column 1.
            ExcelWorksheet.Columns.AutoFit()
            ' Adding 3 leaves two empty rows between the net total and the footer.
            xlRowPos += 3
            xlColPos = 0

            xlColPos += 1
            ExcelWorksheet.Cells(xlRowPos, 1).FONT.Name = "Courier New"
            ExcelWorksheet.Cells(xlRowPos, 1).Value = "Our software: Waves 00000000000"
            ' The footer is merged across columns 1 to 3 through SharedExport.FormatRow_Merge.
            SharedExport.FormatRow_Merge(xlRowPos, 1, ExcelWorksheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            ' "excel" saves the workbook and leaves Excel running and visible for the user. Any
            ' value other than "excel" or "pdf" saves the workbook and quits Excel without showing
            ' it.
            If Open = "excel" Then
                ExcelWorkbook.SaveAs(ExcelFilename)
                ExcelApp.Visible = True
            ElseIf Open = "pdf" Then
                ' The arguments export only pages 1 to 10 at minimum quality, ignore any print
                ' areas, keep document properties, and open the PDF once written. The workbook
                ' itself is never saved on this path: it is closed unsaved and Excel quits.
                CType(ExcelWorksheet, Microsoft.Office.Interop.Excel._Worksheet).ExportAsFixedFormat(Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, destinationFileName, Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
                ExcelWorkbook.Close(False)
                ExcelApp.Quit()
            Else
                ExcelWorkbook.SaveAs(ExcelFilename)

                ExcelApp.Quit()

            End If
            ' releaseObject is reached only when the export succeeds. The Catch path quits Excel
            ' without these calls.
            releaseObject(ExcelApp)
            releaseObject(ExcelWorkbook)
            releaseObject(ExcelWorksheet)
        Catch ex As Exception
            ' Any failure shows the full exception text, closes the workbook unsaved and quits
            ' Excel. The cursor is still restored and the wait form closed after this.
            MsgBox(ex.ToString)
            If ExcelWorkbook IsNot Nothing Then ExcelWorkbook.Close(False)
            ExcelApp.Quit()
        Finally
            ExcelApp = Nothing
            ExcelWorkbook = Nothing
            ExcelWorksheet = Nothing
            xlColPos = 0
            xlRowPos = 0

            ' The Finally block runs whether the export succeeds or fails, so the wait cursor is
            ' always replaced.
            Me.Cursor = Cursors.Default
        End Try
        ' The wait forms are closed after the Try, so they also close after an error that the
        ' Catch has reported.
        pleasewaitform.Close()
        WaitShadow.Close()


    End Sub


End Class
