' Builds a bill discount report in Excel from the form's repDt table, then shows it, saves it, or
' publishes the sheet as a PDF. ReportExport_BillSummary drives Excel through COM interop. It
' writes four heading rows, a column header row whose shape depends on repFormat and
' Setting.Itmcode, and one sheet row for each repDt row whose tp column it recognises, followed by
' a closing totals row taken from the form's net* fields. Each cell is written and then styled
' through FormatRow, and cIndex tracks the current column so every row type lines up under the
' header. A wait form is shown for the whole run and closed at the end.
Imports System.IO
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.Management
Imports System.Drawing.Imaging
Imports System.Drawing.Printing

Partial Public Class DailyDiscountStatementForm
    Inherits Form

    ''' <summary>
    ''' Open selects the output: "excel" saves the .xls and leaves Excel visible, "pdf" exports the
    ''' sheet and quits Excel, and any other value saves the .xls and quits without showing it. The
    ''' data, layout choice, date range and grand totals are all read from form fields (repDt,
    ''' repFormat, repDateFrom, repDateTo, net*), so those must be filled before this is called.
    ''' </summary>
    Sub ReportExport_BillSummary(ByVal Open As String)
        ' Scratch buffer reused for the text of every cell written below.
        Dim FINDSTR As String = String.Empty
        ' Closing before showing dismisses any shadow still open from an earlier call. The Refresh
        ' calls force an immediate repaint, because the export that follows keeps the calling
        ' thread busy until Excel is done.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()
        ' A new Excel instance starts hidden. Only the "excel" branch makes it visible, and the
        ' Catch block relies on that flag to decide whether to quit it.
        Dim xlapp As New Excel.Application
        Dim wbook As Excel.Workbook = Nothing
        Dim xlsht As Excel.Worksheet = Nothing
        Dim cIndex As Integer = 0
        Dim rIndex As Integer = 1
        ' Hour, minute and second are appended to the date so that several exports made on the
        ' same day get distinct names. The file goes into a reports folder under the application
        ' directory.
        Dim Xlfilename As String = "DiscountItemSummary_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ' ExcelFilename is a form field, so the .xls path can still be read by the form after this
        ' method returns. ExcelFilename1 is the same path without an extension, and it is the
        ' target handed to the PDF export.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & Xlfilename & ".xls"
        Dim ExcelFilename1 As String = My.Application.Info.DirectoryPath & "\reports\" & Xlfilename
        Dim FileOpen As String = String.Empty
        Try
            Me.Cursor = Cursors.WaitCursor
            '============================================================================
            '==================step 1 for creating new work book=========================
            wbook = xlapp.Workbooks.Add
            xlsht = wbook.ActiveSheet
            ' MaxC ends up equal to the number of header columns written further down. Summary
            ' gives 12+1 = 13. Detail with Itmcode "A" gives 12+2+1 = 15 (party/code, product and
            ' packing columns). Detail otherwise gives 12+1+1 = 14.
            Dim MaxC As Integer = 1
            MaxC = 12
            If repFormat = "Summary" Then
                MaxC = MaxC + 1
            Else
                If Setting.Itmcode = "A" Then
                    MaxC = MaxC + 1
                    MaxC = MaxC + 1
                Else
                    MaxC = MaxC + 1
                End If
                MaxC += 1
            End If

            '========heading part============
            cIndex = 1
            rIndex = 1
            ' Rows 1 to 4 hold company name, address, the two address lines and the report title.
            ' Each text goes in column 2, and FormatRow is passed MaxC with the Merge style, so
            ' the heading's extent follows the column count worked out above.
            xlsht.Cells(rIndex, MaxC).MergeCells = True
            xlsht.Cells(rIndex, 2).Value = CompanyModule.compname
            FormatRow(rIndex, MaxC, xlsht, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)
            rIndex += 1
            xlsht.Cells(rIndex, MaxC).MergeCells = True
            xlsht.Cells(rIndex, 2).Value = CompanyModule.companyadd
            FormatRow(rIndex, MaxC, xlsht, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            rIndex += 1
            xlsht.Cells(rIndex, MaxC).MergeCells = True
            xlsht.Cells(rIndex, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            FormatRow(rIndex, MaxC, xlsht, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            rIndex += 1
            xlsht.Cells(rIndex, MaxC).MergeCells = True
            ' The title wording depends on repFormat. Both forms print the range with the
            ' dd-MM-yyyy pattern, so a range of one day shows the same date twice.
            If repFormat = "Summary" Then
                FINDSTR = "BILL DISCOUNT SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            Else
                FINDSTR = "BILL DISCOUNT STATEMENT From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            End If
            xlsht.Cells(rIndex, 2).Value = FINDSTR
            FormatRow(rIndex, MaxC, xlsht, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' Fits columns to the heading text. The call near the end repeats this once the data
            ' rows exist.
            xlsht.Columns.AutoFit()
            '========heading part============
            cIndex = 0
            ' Header row, which is row 5. Column order here is the contract every data row below
            ' must follow. The first three columns are the same in every layout.
            rIndex += 1
            cIndex += 1
            xlsht.Cells(rIndex, cIndex).Value = "S.NO."
            FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            cIndex += 1
            xlsht.Cells(rIndex, cIndex).Value = "NUMBER"
            FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            cIndex += 1
            xlsht.Cells(rIndex, cIndex).Value = "DATE"
            FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            ' Summary adds one party column. Detail adds either a combined party/product column
            ' (any Itmcode other than "A") or separate party/code and product columns ("A"), and
            ' in both cases a packing column.
            If repFormat = "Summary" Then
                cIndex += 1
                xlsht.Cells(rIndex, cIndex).Value = "PARTY NAME"
                FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            Else
                If Setting.Itmcode = "A" Then
                    cIndex += 1
                    xlsht.Cells(rIndex, cIndex).Value = "PARTY NAME/CODE"
                    FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
                    cIndex += 1
                    xlsht.Cells(rIndex, cIndex).Value = "PRODUCT"
                    FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
                Else
                    cIndex += 1
                    xlsht.Cells(rIndex, cIndex).Value = "PARTY NAME/PRODUCT"
                    FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
                End If
                cIndex += 1
                xlsht.Cells(rIndex, cIndex).Value = "PACKING"
                FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            End If
            ' The nine columns from QUANTITY to AMOUNT close every layout. The amount headers pass
            ' TopHeading as the second style, where the text headers before them pass SubHeading.
            cIndex += 1
            xlsht.Cells(rIndex, cIndex).Value = "QUANTITY"
            FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            cIndex += 1
            xlsht.Cells(rIndex, cIndex).Value = "UNIT"
            FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            cIndex += 1
            xlsht.Cells(rIndex, cIndex).Value = "GROSS"
            FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            cIndex += 1
            xlsht.Cells(rIndex, cIndex).Value = "ITEM 1"
            FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            cIndex += 1
            xlsht.Cells(rIndex, cIndex).Value = "ITEM 2"
            FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            cIndex += 1
            xlsht.Cells(rIndex, cIndex).Value = "IVOL 1"
            FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            cIndex += 1
            xlsht.Cells(rIndex, cIndex).Value = "IVOL 2"
            FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            cIndex += 1
            xlsht.Cells(rIndex, cIndex).Value = "BILL"
            FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            cIndex += 1
            xlsht.Cells(rIndex, cIndex).Value = "AMOUNT"
            FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ' Each repDt row is dispatched on its tp value: "main" (bill line), "item" (product
            ' line) or "total" (subtotal line). Rows with any other tp value write nothing and do
            ' not advance rIndex.
            For Each x As DataRow In repDt.Rows
                If x("tp") = "main" Then
                    rIndex += 1
                    cIndex = 0
                    ' In Detail layout a main row carries only the bill identity (serial, number,
                    ' date, party), drawn red on yellow. Its amounts are left to the item and
                    ' total rows that follow it.
                    If repFormat = "Detail" Then
                        ' Serial numbers are cut to 20 characters. Party names are cut to 30 here
                        ' and below.
                        FINDSTR = Mid(x("sno"), 1, 20)
                        cIndex += 1
                        xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                        FormatRow(rIndex, cIndex, xlsht, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Red, Color.Yellow, 2)

                        FINDSTR = x("vcn")
                        cIndex += 1
                        xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                        FormatRow(rIndex, cIndex, xlsht, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Red, Color.Yellow, 2)

                        FINDSTR = x("date")
                        cIndex += 1
                        xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                        FormatRow(rIndex, cIndex, xlsht, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Red, Color.Yellow, 2)
                        If repFormat = "Summary" Then
                            cIndex += 1
                            FINDSTR = Mid(x("lname"), 1, 30)
                            xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                            FormatRow(rIndex, cIndex, xlsht, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Red, Color.Yellow, 2)
                        Else
                            ' With Itmcode "A" the party goes under PARTY NAME/CODE, and cIndex
                            ' then steps over the PRODUCT column. The step after the If also skips
                            ' PACKING. Nothing further is written, so the amount columns of this
                            ' row stay empty.
                            If Setting.Itmcode = "A" Then
                                cIndex += 1
                                FINDSTR = Mid(x("lname"), 1, 30)
                                xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                                FormatRow(rIndex, cIndex, xlsht, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Red, Color.Yellow, 2)
                                cIndex += 1
                            Else
                                cIndex += 1
                                FINDSTR = Mid(x("lname"), 1, 30)
                                xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                                FormatRow(rIndex, cIndex, xlsht, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Red, Color.Yellow, 2)
                            End If
                            cIndex += 1
                        End If
                    Else
                        ' Any layout other than Detail, in practice Summary, puts the full bill on
                        ' one line in blue on white, with amounts in the same row.
                        FINDSTR = Mid(x("sno"), 1, 20)
                        cIndex += 1
                        xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                        FormatRow(rIndex, cIndex, xlsht, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                        FINDSTR = x("vcn")
                        cIndex += 1
                        xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                        FormatRow(rIndex, cIndex, xlsht, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                        FINDSTR = x("date")
                        cIndex += 1
                        xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                        FormatRow(rIndex, cIndex, xlsht, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                        If repFormat = "Summary" Then
                            cIndex += 1
                            FINDSTR = Mid(x("lname"), 1, 30)
                            xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                            FormatRow(rIndex, cIndex, xlsht, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)
                        Else
                            If Setting.Itmcode = "A" Then
                                cIndex += 1
                                FINDSTR = Mid(x("lname"), 1, 30)
                                xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                                FormatRow(rIndex, cIndex, xlsht, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)
                                cIndex += 1
                            Else
                                cIndex += 1
                                FINDSTR = Mid(x("lname"), 1, 30)
                                xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                                FormatRow(rIndex, cIndex, xlsht, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)
                            End If
                            cIndex += 1
                        End If

                        ' Summary trace: serial 1, number 2, date 3, party 4, quantity 5. The next
                        ' increment skips UNIT (column 6), so gross lands in 7. The six discount
                        ' and amount fields then fill 8 to 13, matching MaxC = 13.
                        FINDSTR = x("qty")
                        cIndex += 1
                        xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                        FormatRow(rIndex, cIndex, xlsht, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                        cIndex += 1
                        ' Val turns the field into a number. Val("12.5x") is 12.5, and text with
                        ' no leading number gives 0. The pattern carries Setting.Deci decimal
                        ' places, so with Deci = 2 a value of 1234.5 becomes "1234.50". The same
                        ' formatting is used for every amount in the report.
                        FINDSTR = Format(Val(x("gramount")), "0." & New String("0", Setting.Deci))
                        cIndex += 1
                        xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                        FormatRow(rIndex, cIndex, xlsht, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                        FINDSTR = Format(Val(x("DISCamo1")), "0." & New String("0", Setting.Deci))
                        cIndex += 1
                        xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                        FormatRow(rIndex, cIndex, xlsht, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                        FINDSTR = Format(Val(x("discamo2")), "0." & New String("0", Setting.Deci))
                        cIndex += 1
                        xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                        FormatRow(rIndex, cIndex, xlsht, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                        FINDSTR = Format(Val(x("vdis1")), "0." & New String("0", Setting.Deci))
                        cIndex += 1
                        xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                        FormatRow(rIndex, cIndex, xlsht, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                        FINDSTR = Format(Val(x("vdis2")), "0." & New String("0", Setting.Deci))
                        cIndex += 1
                        xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                        FormatRow(rIndex, cIndex, xlsht, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                        FINDSTR = Format(Val(x("addisamo")), "0." & New String("0", Setting.Deci))
                        cIndex += 1
                        xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                        FormatRow(rIndex, cIndex, xlsht, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                        FINDSTR = Format(Val(x("total")), "0." & New String("0", Setting.Deci))
                        cIndex += 1
                        xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                        FormatRow(rIndex, cIndex, xlsht, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    End If
                ElseIf x("tp") = "item" Then
                    ' Item rows do not test repFormat and always follow the Detail column layout.
                    rIndex += 1
                    cIndex = 0
                    ' The serial goes in column 1. NUMBER and DATE are left empty because those
                    ' belong to the bill's main row.
                    FINDSTR = Mid(x("sno"), 1, 20)
                    cIndex += 1
                    xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                    FormatRow(rIndex, cIndex, xlsht, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    cIndex += 1
                    cIndex += 1
                    ' Itmcode "A" puts name in column 4 and lname in column 5. Otherwise lname
                    ' alone goes in column 4. Every later cell shifts by that one column, in step
                    ' with the header.
                    If Setting.Itmcode = "A" Then
                        FINDSTR = Mid(x("name"), 1, 30)
                        cIndex += 1
                        xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                        FormatRow(rIndex, cIndex, xlsht, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)

                        FINDSTR = Mid(x("lname"), 1, 30)
                        cIndex += 1
                        xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                        FormatRow(rIndex, cIndex, xlsht, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)

                    Else
                        FINDSTR = Mid(x("lname"), 1, 30)
                        cIndex += 1
                        xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                        FormatRow(rIndex, cIndex, xlsht, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)
                    End If

                    ' Appending "" makes a DBNull packing value come through as empty text before
                    ' Mid cuts it to 10 characters.
                    FINDSTR = Mid(x("packing") & "", 1, 10)
                    cIndex += 1
                    xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                    FormatRow(rIndex, cIndex, xlsht, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)

                    FINDSTR = x("qty")
                    cIndex += 1
                    xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                    FormatRow(rIndex, cIndex, xlsht, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                    FINDSTR = x("unit")
                    cIndex += 1
                    xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                    FormatRow(rIndex, cIndex, xlsht, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                    ' Trace with Itmcode "A": packing 6, quantity 7, unit 8, gross 9, then the two
                    ' discounts, the two vdis fields, addisamo and total in 10 to 15, matching
                    ' MaxC = 15. Without "A" each column is one lower, ending at 14.
                    FINDSTR = Format(Val(x("gramount")), "0." & New String("0", Setting.Deci))
                    cIndex += 1
                    xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                    FormatRow(rIndex, cIndex, xlsht, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    FINDSTR = Format(Val(x("DISCamo1")), "0." & New String("0", Setting.Deci))
                    cIndex += 1
                    xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                    FormatRow(rIndex, cIndex, xlsht, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    FINDSTR = Format(Val(x("discamo2")), "0." & New String("0", Setting.Deci))
                    cIndex += 1
                    xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                    FormatRow(rIndex, cIndex, xlsht, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    FINDSTR = Format(Val(x("vdis1")), "0." & New String("0", Setting.Deci))
                    cIndex += 1
                    xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                    FormatRow(rIndex, cIndex, xlsht, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                    FINDSTR = Format(Val(x("vdis2")), "0." & New String("0", Setting.Deci))
                    cIndex += 1
                    xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                    FormatRow(rIndex, cIndex, xlsht, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                    FINDSTR = Format(Val(x("addisamo")), "0." & New String("0", Setting.Deci))
                    cIndex += 1
                    xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                    FormatRow(rIndex, cIndex, xlsht, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    FINDSTR = Format(Val(x("total")), "0." & New String("0", Setting.Deci))
                    cIndex += 1
                    xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                    FormatRow(rIndex, cIndex, xlsht, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                ElseIf x("tp") = "total" Then
                    ' Subtotal rows skip serial, number and date. The "Total" label lands one
                    ' column before PACKING: column 5 with Itmcode "A", column 4 otherwise.
                    rIndex += 1
                    cIndex = 0
                    cIndex += 1
                    cIndex += 1
                    cIndex += 1
                    If Setting.Itmcode = "A" Then
                        cIndex += 1
                        cIndex += 1
                    Else
                        cIndex += 1
                    End If
                    xlsht.Cells(rIndex, cIndex).Value = "Total"
                    FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    ' The packing and unit cells are written empty but still styled, so the
                    ' subtotal row's formatting runs without gaps across to AMOUNT.
                    cIndex += 1
                    xlsht.Cells(rIndex, cIndex).Value = ""
                    FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)
                    ' Quantity and amounts sit in the same columns as on item rows, so each
                    ' subtotal lines up under the items above it.
                    FINDSTR = x("qty")
                    cIndex += 1
                    xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                    FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    cIndex += 1
                    xlsht.Cells(rIndex, cIndex).Value = ""
                    FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    FINDSTR = Format(Val(x("gramount")), "0." & New String("0", Setting.Deci))
                    cIndex += 1
                    xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                    FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    FINDSTR = Format(Val(x("DISCamo1")), "0." & New String("0", Setting.Deci))
                    cIndex += 1
                    xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                    FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    FINDSTR = Format(Val(x("discamo2")), "0." & New String("0", Setting.Deci))
                    cIndex += 1
                    xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                    FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    FINDSTR = Format(Val(x("vdis1")), "0." & New String("0", Setting.Deci))
                    cIndex += 1
                    xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                    FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                    FINDSTR = Format(Val(x("vdis2")), "0." & New String("0", Setting.Deci))
                    cIndex += 1
                    xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                    FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                    FINDSTR = Format(Val(x("addisamo")), "0." & New String("0", Setting.Deci))
                    cIndex += 1
                    xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                    FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    FINDSTR = Format(Val(x("total")), "0." & New String("0", Setting.Deci))
                    cIndex += 1
                    xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                    FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                End If
            Next
            ' Grand total row after all repDt rows. It is written even when repDt is empty, in
            ' which case it comes right under the header row.
            rIndex += 1
            cIndex = 0
            cIndex += 1
            cIndex += 1
            cIndex += 1

            ' The "Totals : " label sits one column before QUANTITY. That is column 4 (PARTY NAME)
            ' in Summary, and the PACKING column in Detail: 6 with Itmcode "A", 5 otherwise.
            If repFormat = "Summary" Then
                cIndex += 1
                FINDSTR = "Totals : "
                xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            Else
                If Setting.Itmcode = "A" Then
                    cIndex += 1
                    cIndex += 1
                Else
                    cIndex += 1
                End If
                cIndex += 1
                FINDSTR = "Totals : "
                xlsht.Cells(rIndex, cIndex).Value = FINDSTR
                FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            End If

            ' A positive netFr is shown after netQt joined by "+". For example, netQt 120 and
            ' netFr 6 give "120+6". Zero or a negative netFr shows netQt alone.
            If netFr > 0 Then
                FINDSTR = netQt & "+" & netFr
            Else
                FINDSTR = netQt
            End If
            cIndex += 1
            xlsht.Cells(rIndex, cIndex).Value = FINDSTR
            FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ' The UNIT column stays empty in the total row. Gross then follows in the same column
            ' as the row amounts above.
            cIndex += 1
            xlsht.Cells(rIndex, cIndex).Value = ""
            FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ' This method only formats the grand totals, using the same Deci-based pattern as the
            ' row amounts. The net* fields are never assigned here.
            FINDSTR = Format(netGr, "0." & New String("0", Setting.Deci))
            cIndex += 1
            xlsht.Cells(rIndex, cIndex).Value = FINDSTR
            FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            FINDSTR = Format(netD1, "0." & New String("0", Setting.Deci))
            cIndex += 1
            xlsht.Cells(rIndex, cIndex).Value = FINDSTR
            FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            FINDSTR = Format(netD2, "0." & New String("0", Setting.Deci))
            cIndex += 1
            xlsht.Cells(rIndex, cIndex).Value = FINDSTR
            FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            FINDSTR = Format(netV1, "0." & New String("0", Setting.Deci))
            cIndex += 1
            xlsht.Cells(rIndex, cIndex).Value = FINDSTR
            FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            FINDSTR = Format(netV2, "0." & New String("0", Setting.Deci))
            cIndex += 1
            xlsht.Cells(rIndex, cIndex).Value = FINDSTR
            FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)


            FINDSTR = Format(netB, "0." & New String("0", Setting.Deci))
            cIndex += 1
            xlsht.Cells(rIndex, cIndex).Value = FINDSTR
            FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            FINDSTR = Format(netAm, "0." & New String("0", Setting.Deci))
            cIndex += 1
            xlsht.Cells(rIndex, cIndex).Value = FINDSTR
            FormatRow(rIndex, cIndex, xlsht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' Refits every column now that data rows and totals are present, so widths reflect the
            ' longest values and not just the heading.
            xlsht.Columns.AutoFit()

            ' Adding 3 leaves two empty rows between the totals and the footer line. The footer is
            ' set in Courier New in column 1 and passed to FormatRow_Merge with 0 and 3.
            rIndex += 3
            cIndex = 0
            cIndex += 1
            xlsht.Cells(rIndex, 1).FONT.Name = "Courier New"
            xlsht.Cells(rIndex, 1).Value = "Our software: Example Software 00000 00000"
            FormatRow_Merge(rIndex, 1, xlsht, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            ' In the "excel" branch the workbook is saved and the Excel window is left open for
            ' the user. Excel is not quit here, so the user's instance outlives this method.
            If Open = "excel" Then
                wbook.SaveAs(ExcelFilename)
                xlapp.Visible = True
            ElseIf Open = "pdf" Then
                ' Every page is published, print areas are ignored, document properties are
                ' included, and the PDF opens once it is written. The workbook is closed unsaved
                ' and Excel quit.
                xlsht.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, ExcelFilename1, Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, Type.Missing, Type.Missing, True)
                ' The export writes the PDF without saving the workbook. Closing with False
                ' discards the workbook so Excel raises no save prompt before it quits.
                wbook.Close(False)
                xlapp.Quit()
            Else
                ' Any other Open value saves the .xls and shuts Excel without ever showing it,
                ' leaving the file for the user to find under ExcelFilename.
                wbook.SaveAs(ExcelFilename)
                xlapp.Quit()
            End If

            '==================step 4 for releasing resources============================
            releaseObject(xlapp)
            ' The COM wrappers for the application, workbook and sheet are each handed to
            ' releaseObject.
            releaseObject(wbook)
            releaseObject(xlsht)
        Catch ex As Exception
            ' The full exception text is shown to the user and the error is not rethrown, so the
            ' wait forms below still close. If Excel was never made visible, the workbook is
            ' discarded unsaved and Excel is quit so that no hidden instance is left running.
            MsgBox(ex.ToString)
            If Not xlapp.Visible Then
                If wbook IsNot Nothing Then wbook.Close(False)
                xlapp.Quit()
            End If
        Finally
            ' Clearing the references and restoring the default cursor happens whether the export
            ' succeeded or failed.
            xlapp = Nothing
            wbook = Nothing
            xlsht = Nothing
            cIndex = 0
            rIndex = 0
            Me.Cursor = Cursors.Default
        End Try
        ' The wait form and its shadow close after the Try block. They close on both paths because
        ' the Catch block handles the exception without rethrowing it.
        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub
End Class
