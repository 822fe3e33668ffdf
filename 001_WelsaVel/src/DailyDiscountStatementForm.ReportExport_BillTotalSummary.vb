' Builds an Excel workbook through Office interop from the form's report table repDt and then,
' depending on Open, shows it in Excel, publishes it as a PDF, or saves it and quits Excel. The
' sheet has four merged heading rows (company name, two address lines, report title with the date
' range), a row of column headings, one row per repDt row tagged "main", "item" or "total", a
' grand-totals row built from the form's net* running values, and a footer line. Every row is laid
' out by resetting xlcol to 0 and incrementing it before each write, so a cell's column is simply
' the number of increments so far. Styling of every heading and total cell goes through FormatRow,
' and a wait dialog stays up from the start until the workbook has been handed off or the error
' reported.
Imports Microsoft.Office.Interop
Imports System
Imports System.Windows.Forms
Imports System.Linq
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing
Partial Public Class DailyDiscountStatementForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Open chooses the ending: "excel" saves the .xls and leaves Excel visible, "pdf" publishes a
    ''' PDF and discards the workbook, and any other value saves the .xls and quits Excel without
    ''' showing it.
    ''' </summary>
    Public Sub ReportExport_BillTotalSummary(ByVal Open As String)
        Dim detmsg As String = String.Empty
        ' The Refresh calls force the wait dialog to paint now, because the interop work below
        ' runs on the UI thread and blocks repainting until it finishes.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()

        Dim xlappl As New Excel.Application
        Dim xlworkbooks As Excel.Workbook = Nothing
        Dim xlWorkSheet1 As Excel.Worksheet = Nothing
        Dim xlcol As Integer = 0
        Dim xlrow As Integer = 1
        Dim filenamex As String
        Dim filename2 As String
        ' The base name combines the current date with hour, minute and second, so exports made in
        ' different seconds get different names.
        filenamex = "DiscountItemSummary_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ' ExcelFilename is not declared in this method, so the .xls path stays readable on the
        ' form after the export; filename2 is the same base path without the extension and is the
        ' PDF target.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & filenamex & ".xls"
        filename2 = My.Application.Info.DirectoryPath & "\reports\" & filenamex
        Dim displaytext As String = String.Empty
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Workbooks.Add creates a new blank workbook, and its active sheet is the only sheet
            ' this method writes to.
            xlworkbooks = xlappl.Workbooks.Add
            xlWorkSheet1 = xlworkbooks.ActiveSheet
            ' The span gives the last column of the heading rows: 12 + 1 = 13 for "Summary", 12 +
            ' 1 + 1 + 1 = 15 when Itmcode is "A", and 12 + 1 + 1 = 14 otherwise.
            Dim reportheadercolspan As Integer = 12
            If repFormat = "Summary" Then
                reportheadercolspan += 1
            Else
                If Setting.Itmcode = "A" Then
                    reportheadercolspan += 1
                    reportheadercolspan += 1
                Else
                    reportheadercolspan += 1
                End If
                reportheadercolspan += 1
            End If
            'report Heading
            xlcol = 1
            xlrow = 1
            ' Each heading row marks the cell at the span column as merged, writes its text into
            ' column 2, and passes the span to FormatRow together with the Merge style.
            xlWorkSheet1.Cells(xlrow, reportheadercolspan).MergeCells = True
            xlWorkSheet1.Cells(xlrow, 2).Value = compname
            FormatRow(xlrow, reportheadercolspan, xlWorkSheet1, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)
            xlrow += 1
            xlWorkSheet1.Cells(xlrow, reportheadercolspan).MergeCells = True
            xlWorkSheet1.Cells(xlrow, 2).Value = companyadd
            FormatRow(xlrow, reportheadercolspan, xlWorkSheet1, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            xlrow += 1
            xlWorkSheet1.Cells(xlrow, reportheadercolspan).MergeCells = True
            ' The two address parts are joined with a single space into one heading line.
            xlWorkSheet1.Cells(xlrow, 2).Value = companyAdd1 + " " + companyAdd2
            FormatRow(xlrow, reportheadercolspan, xlWorkSheet1, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            xlrow += 1
            xlWorkSheet1.Cells(xlrow, reportheadercolspan).MergeCells = True
            If repFormat = "Summary" Then
                ' Both titles print the dates as dd-MM-yyyy, so repDateFrom 5 March gives
                ' "05-03-yyyy" with the year in four digits.
                detmsg = "BILL DISCOUNT SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            Else
                detmsg = "BILL DISCOUNT STATEMENT From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            End If
            xlWorkSheet1.Cells(xlrow, 2).Value = detmsg
            FormatRow(xlrow, reportheadercolspan, xlWorkSheet1, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' Start and end of this range are both column 1, so only the first column is
            ' auto-fitted at this point.
            xlWorkSheet1.Range(xlWorkSheet1.Cells(xlrow, xlcol), xlWorkSheet1.Cells(xlrow, 1)).EntireColumn.AutoFit()

            ' The heading row lists eleven captions in columns 1 to 11; the first seven use
            ' SubHeading as the second style and the last four use TopHeading.
            xlcol = 0
            xlrow += 1
            xlcol += 1
            xlWorkSheet1.Cells(xlrow, xlcol).Value = "S.NO."
            FormatRow(xlrow, xlcol, xlWorkSheet1, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            xlcol += 1
            xlWorkSheet1.Cells(xlrow, xlcol).Value = "NUMBER"
            FormatRow(xlrow, xlcol, xlWorkSheet1, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            xlcol += 1
            xlWorkSheet1.Cells(xlrow, xlcol).Value = "DATE"
            FormatRow(xlrow, xlcol, xlWorkSheet1, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            xlcol += 1
            xlWorkSheet1.Cells(xlrow, xlcol).Value = "PARTY NAME"
            FormatRow(xlrow, xlcol, xlWorkSheet1, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            xlcol += 1
            xlWorkSheet1.Cells(xlrow, xlcol).Value = "CUSTOMER"
            FormatRow(xlrow, xlcol, xlWorkSheet1, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            xlcol += 1
            xlWorkSheet1.Cells(xlrow, xlcol).Value = "QUANTITY"
            FormatRow(xlrow, xlcol, xlWorkSheet1, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            xlcol += 1
            xlWorkSheet1.Cells(xlrow, xlcol).Value = "UNIT"
            FormatRow(xlrow, xlcol, xlWorkSheet1, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            xlcol += 1
            xlWorkSheet1.Cells(xlrow, xlcol).Value = "GROSS"
            FormatRow(xlrow, xlcol, xlWorkSheet1, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            xlcol += 1
            xlWorkSheet1.Cells(xlrow, xlcol).Value = "DISA"
            FormatRow(xlrow, xlcol, xlWorkSheet1, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            xlcol += 1
            xlWorkSheet1.Cells(xlrow, xlcol).Value = "DIS%"
            FormatRow(xlrow, xlcol, xlWorkSheet1, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            xlcol += 1
            xlWorkSheet1.Cells(xlrow, xlcol).Value = "AMOUNT"
            FormatRow(xlrow, xlcol, xlWorkSheet1, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ' Rows whose tp is anything other than "main", "item" or "total" are skipped and take
            ' no sheet row.
            For Each row1 As DataRow In repDt.Rows
                'detail line
                If row1("tp") = "main" Then
                    xlrow += 1
                    xlcol = 0
                    ' Mid keeps at most the first 20 characters of the serial value and the first
                    ' 30 of the ledger name, so long texts are cut rather than widening the sheet.
                    detmsg = Mid(row1("sno"), 1, 20)
                    xlcol += 1
                    xlWorkSheet1.Cells(xlrow, xlcol).Value = detmsg

                    detmsg = row1("vcn")
                    xlcol += 1
                    xlWorkSheet1.Cells(xlrow, xlcol).Value = detmsg

                    detmsg = row1("date")
                    xlcol += 1
                    xlWorkSheet1.Cells(xlrow, xlcol).Value = detmsg

                    xlcol += 1
                    detmsg = Mid(row1("lname"), 1, 30)
                    xlWorkSheet1.Cells(xlrow, xlcol).Value = detmsg

                    xlcol += 1
                    ' Customer name and mobile are joined with a space into one cell.
                    detmsg = row1("custname") & " " & row1("custmobile")
                    xlWorkSheet1.Cells(xlrow, xlcol).Value = detmsg

                    detmsg = row1("qty")
                    xlcol += 1
                    xlWorkSheet1.Cells(xlrow, xlcol).Value = detmsg

                    xlcol += 1
                    ' Because xlcol is advanced here and again just below, column 7 of a "main"
                    ' row stays empty and gross lands in column 8, followed by discount amount,
                    ' discount percent and total in columns 9 to 11.
                    detmsg = Format(Val(row1("gramount")), "0." & New String("0", setupmodule.Setting.Deci))
                    xlcol += 1
                    xlWorkSheet1.Cells(xlrow, xlcol).Value = detmsg

                    detmsg = Format(Val(row1("DISCamo")), "0." & New String("0", setupmodule.Setting.Deci))
                    xlcol += 1
                    xlWorkSheet1.Cells(xlrow, xlcol).Value = detmsg

                    detmsg = Format(Val(row1("discper")), "0." & New String("0", setupmodule.Setting.Deci))
                    xlcol += 1
                    xlWorkSheet1.Cells(xlrow, xlcol).Value = detmsg

                    detmsg = Format(Val(row1("total")), "0." & New String("0", setupmodule.Setting.Deci))
                    xlcol += 1
                    xlWorkSheet1.Cells(xlrow, xlcol).Value = detmsg
                ElseIf row1("tp") = "item" Then
                    ' An "item" row leaves columns 2 and 3 empty so the item text sits under the
                    ' party-name area of the "main" row above it.
                    xlrow += 1
                    xlcol = 0
                    detmsg = Mid(row1("sno"), 1, 20)
                    xlcol += 1
                    xlWorkSheet1.Cells(xlrow, xlcol).Value = detmsg
                    xlcol += 1
                    xlcol += 1
                    ' With Itmcode "A" both name and lname are written (columns 4 and 5), pushing
                    ' every later value one column right: packing 6, qty 7, unit 8, gross 9,
                    ' discount amount 10, percent 11, total 12; otherwise lname goes to 4 and the
                    ' values end at total in column 11.
                    If Setting.Itmcode = "A" Then
                        detmsg = Mid(row1("name"), 1, 30)
                        xlcol += 1
                        xlWorkSheet1.Cells(xlrow, xlcol).Value = detmsg
                        detmsg = Mid(row1("lname"), 1, 30)
                        xlcol += 1
                        xlWorkSheet1.Cells(xlrow, xlcol).Value = detmsg
                    Else
                        detmsg = Mid(row1("lname"), 1, 30)
                        xlcol += 1
                        xlWorkSheet1.Cells(xlrow, xlcol).Value = detmsg
                    End If


                    ' Appending an empty string turns a DBNull packing value into "" before Mid
                    ' cuts it to 10 characters.
                    detmsg = Mid(row1("packing") & "", 1, 10)
                    xlcol += 1
                    xlWorkSheet1.Cells(xlrow, xlcol).Value = detmsg

                    detmsg = row1("qty")
                    xlcol += 1
                    xlWorkSheet1.Cells(xlrow, xlcol).Value = detmsg

                    detmsg = row1("unit")
                    xlcol += 1
                    xlWorkSheet1.Cells(xlrow, xlcol).Value = detmsg

                    detmsg = Format(Val(row1("gramount")), "0." & New String("0", setupmodule.Setting.Deci))
                    xlcol += 1
                    xlWorkSheet1.Cells(xlrow, xlcol).Value = detmsg

                    detmsg = Format(Val(row1("DISCamo")), "0." & New String("0", setupmodule.Setting.Deci))
                    xlcol += 1
                    xlWorkSheet1.Cells(xlrow, xlcol).Value = detmsg

                    detmsg = Format(Val(row1("discper")), "0." & New String("0", setupmodule.Setting.Deci))
                    xlcol += 1
                    xlWorkSheet1.Cells(xlrow, xlcol).Value = detmsg

                    detmsg = Format(Val(row1("total")), "0." & New String("0", setupmodule.Setting.Deci))
                    xlcol += 1
                    xlWorkSheet1.Cells(xlrow, xlcol).Value = detmsg
                ElseIf row1("tp") = "total" Then
                    ' Trace for a "total" row: three increments plus two for Itmcode "A" put
                    ' "Total" in column 5 (column 4 otherwise), then a blank cell, qty in 7, a
                    ' blank in 8, gross in 9 and discount amount in 10.
                    xlrow += 1
                    xlcol = 0
                    xlcol += 1
                    xlcol += 1
                    xlcol += 1
                    If Setting.Itmcode = "A" Then
                        xlcol += 1
                        xlcol += 1
                    Else
                        xlcol += 1
                    End If

                    xlWorkSheet1.Cells(xlrow, xlcol).Value = "Total"
                    FormatRow(xlrow, xlcol, xlWorkSheet1, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    xlcol += 1
                    xlWorkSheet1.Cells(xlrow, xlcol).Value = ""
                    FormatRow(xlrow, xlcol, xlWorkSheet1, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)

                    detmsg = row1("qty")
                    xlcol += 1
                    xlWorkSheet1.Cells(xlrow, xlcol).Value = detmsg
                    FormatRow(xlrow, xlcol, xlWorkSheet1, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    xlcol += 1
                    xlWorkSheet1.Cells(xlrow, xlcol).Value = ""
                    FormatRow(xlrow, xlcol, xlWorkSheet1, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    detmsg = Format(Val(row1("gramount")), "0." & New String("0", setupmodule.Setting.Deci))
                    xlcol += 1
                    xlWorkSheet1.Cells(xlrow, xlcol).Value = detmsg
                    FormatRow(xlrow, xlcol, xlWorkSheet1, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    detmsg = Format(Val(row1("DISCamo")), "0." & New String("0", setupmodule.Setting.Deci))
                    xlcol += 1
                    xlWorkSheet1.Cells(xlrow, xlcol).Value = detmsg
                    FormatRow(xlrow, xlcol, xlWorkSheet1, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    ' These four increments leave columns 11 to 14 untouched, so with Itmcode "A"
                    ' the total amount lands in column 15, or 14 otherwise.
                    xlcol += 1
                    xlcol += 1
                    xlcol += 1
                    xlcol += 1

                    detmsg = Format(Val(row1("total")), "0." & New String("0", setupmodule.Setting.Deci))
                    xlcol += 1
                    xlWorkSheet1.Cells(xlrow, xlcol).Value = detmsg
                    FormatRow(xlrow, xlcol, xlWorkSheet1, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                End If

            Next
            ' The grand-totals row follows the last repDt row; for "Summary" the label goes in
            ' column 4, and otherwise in column 6 with Itmcode "A" or column 5 without.
            xlrow += 1
            xlcol = 0
            xlcol += 1
            xlcol += 1
            xlcol += 1
            If repFormat = "Summary" Then
                xlcol += 1
                detmsg = "Totals : "
                xlWorkSheet1.Cells(xlrow, xlcol).Value = detmsg
                FormatRow(xlrow, xlcol, xlWorkSheet1, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            Else
                If Setting.Itmcode = "A" Then
                    xlcol += 1
                    xlcol += 1
                Else
                    xlcol += 1
                End If
                xlcol += 1
                detmsg = "Totals : "
                xlWorkSheet1.Cells(xlrow, xlcol).Value = detmsg
                FormatRow(xlrow, xlcol, xlWorkSheet1, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            End If

            ' A positive netFr is shown after netQt with a plus sign, so netQt 10 and netFr 2 give
            ' "10+2"; a zero or negative netFr shows netQt alone.
            If netFr > 0 Then
                detmsg = netQt & "+" & netFr
            Else
                detmsg = netQt
            End If

            ' In the "Summary" layout the values after the label run from quantity in column 5 and
            ' a blank in 6 to netGr in 7 and netAm in 13, which matches the heading span of 13 for
            ' that format.
            xlcol += 1
            xlWorkSheet1.Cells(xlrow, xlcol).Value = detmsg
            FormatRow(xlrow, xlcol, xlWorkSheet1, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            xlcol += 1
            xlWorkSheet1.Cells(xlrow, xlcol).Value = ""
            FormatRow(xlrow, xlcol, xlWorkSheet1, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' These net* values are form-level running figures, not sums taken from repDt here, so
            ' they must be filled before this method is called.
            detmsg = Format(netGr, "0." & New String("0", setupmodule.Setting.Deci))
            xlcol += 1
            xlWorkSheet1.Cells(xlrow, xlcol).Value = detmsg
            FormatRow(xlrow, xlcol, xlWorkSheet1, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            detmsg = Format(netD1, "0." & New String("0", setupmodule.Setting.Deci))
            xlcol += 1
            xlWorkSheet1.Cells(xlrow, xlcol).Value = detmsg
            FormatRow(xlrow, xlcol, xlWorkSheet1, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            detmsg = Format(netD2, "0." & New String("0", setupmodule.Setting.Deci))
            xlcol += 1
            xlWorkSheet1.Cells(xlrow, xlcol).Value = detmsg
            FormatRow(xlrow, xlcol, xlWorkSheet1, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            detmsg = Format(netV2, "0." & New String("0", setupmodule.Setting.Deci))
            xlcol += 1
            xlWorkSheet1.Cells(xlrow, xlcol).Value = detmsg
            FormatRow(xlrow, xlcol, xlWorkSheet1, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            detmsg = Format(netV2, "0." & New String("0", setupmodule.Setting.Deci))
            xlcol += 1
            xlWorkSheet1.Cells(xlrow, xlcol).Value = detmsg
            FormatRow(xlrow, xlcol, xlWorkSheet1, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            detmsg = Format(netB, "0." & New String("0", setupmodule.Setting.Deci))
            xlcol += 1
            xlWorkSheet1.Cells(xlrow, xlcol).Value = detmsg
            FormatRow(xlrow, xlcol, xlWorkSheet1, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            detmsg = Format(netAm, "0." & New String("0", setupmodule.Setting.Deci))
            xlcol += 1
            xlWorkSheet1.Cells(xlrow, xlcol).Value = detmsg
            FormatRow(xlrow, xlcol, xlWorkSheet1, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' Auto-fitting all columns now, before the footer is written, sizes columns to the
            ' report data only, so the footer text does not widen column 1.
            xlWorkSheet1.Columns.AutoFit()

            ' Adding 3 to the row leaves two empty rows between the totals and the footer.
            xlrow += 3
            xlcol = 0
            xlcol += 1
            ' The footer cell is set to Courier New before its text is written, and
            ' FormatRow_Merge then styles it starting at column 1 with the extra argument 3.
            xlWorkSheet1.Cells(xlrow, 1).FONT.Name = "Courier New"
            xlWorkSheet1.Cells(xlrow, 1).Value = "Our software: Northwind Billing 5550100000"
            FormatRow_Merge(xlrow, 1, xlWorkSheet1, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)
            If Open = "excel" Then
                ' The workbook is saved to the .xls path before Excel is made visible, so the
                ' window the user sees already holds the saved file.
                xlworkbooks.SaveAs(ExcelFilename)
                xlappl.Visible = True
            ElseIf Open = "pdf" Then
                ' Every page is published, print areas are ignored, and the PDF opens once
                ' written. This branch does not save the .xls: the workbook is closed unsaved and
                ' Excel quit.
                xlWorkSheet1.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, filename2, Excel.XlFixedFormatQuality.xlQualityMinimum, IncludeDocProperties:=True, IgnorePrintAreas:=True, OpenAfterPublish:=True)
                xlworkbooks.Close(False)
                xlappl.Quit()

            Else
                ' For any Open value other than "excel" or "pdf" the file is saved and Excel quits
                ' without ever being shown.
                xlworkbooks.SaveAs(ExcelFilename)
                xlappl.Quit()
            End If

            ' All three interop references are passed to releaseObject, including after Quit, on
            ' every path that reaches the end of the Try block.
            releaseObject(xlappl)
            releaseObject(xlworkbooks)
            releaseObject(xlWorkSheet1)
        Catch ex As Exception
            ' The full exception text, including the stack trace, is shown to the user.
            MsgBox(ex.ToString)
            ' If the failure came after Excel was made visible, the user's open Excel window is
            ' left alone; otherwise the workbook is closed without saving and Excel quits, so no
            ' hidden Excel process is left behind.
            If Not xlappl.Visible Then
                If xlworkbooks IsNot Nothing Then xlworkbooks.Close(False)
                xlappl.Quit()
            End If
        Finally
            ' The Finally block runs on success and on failure, so the wait cursor is always put
            ' back even when an exception was caught.
            xlappl = Nothing
            xlworkbooks = Nothing
            xlWorkSheet1 = Nothing
            xlcol = 0
            xlrow = 0
            Me.Cursor = Cursors.Default
        End Try
        ' The wait dialogs close only after the Try block, so they stay up while any error message
        ' is on screen.
        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub

End Class
