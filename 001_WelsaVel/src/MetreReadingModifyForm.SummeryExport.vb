' Builds a summary report as a new Excel workbook through Office Interop and leaves Excel open on
' screen for the user. It reads from form-level state: company name and address fields, the date
' range, the repItem and repTotal switches, and the DataTable repDt, whose rows are typed by their
' "tp" column. A single row counter moves down the sheet: four title rows, a column heading row,
' an optional item heading row, one row per matching data row, and then a grand-total row. Every
' cell is styled through SharedExport.FormatRow. The running totals totCash and totCr are kept at
' class level, and this method clears them once the grand-total row is written.
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports System.Data.SqlClient
Imports CaldaTro
Imports Newtonsoft.Json
Imports WaveControlsLib
Imports <xmlns:ns="http://www.w3.org/2005/Atom">
Imports CyvaVio
Imports WavesWhatsApp
Imports Microsoft.Office.Interop

Partial Public Class MetreReadingModifyForm
    Inherits Form

    ''' <summary>
    ''' Writes the whole report in one pass, top to bottom, and reads repDt in its stored order, so
    ''' rows must already be sorted with each job followed by its items and subtotal. Errors are not
    ''' rethrown: they are shown in a message box and Excel is shut down.
    ''' </summary>
    Public Sub ReportExport_SUMMERY()
        ' Creating the Application object starts an Excel instance. Both the success path and the
        ' error path release it with releaseObject so no hidden instance is left behind.
        Dim oXL As New Excel.Application
        Dim oWB As Excel.Workbook
        Dim oSheet As Excel.Worksheet
        Dim col As Integer, row As Integer = 1
        Dim fileSaveAs As String
        Dim fileToOpen As String
        fileToOpen = My.Application.Info.DirectoryPath & "\Exports\Summery.xls"
        fileSaveAs = String.Empty
        Try
            ' The wait cursor is set inside Try so that Finally always puts it back, even if the
            ' export fails.
            Cursor = Cursors.WaitCursor

            ' The report goes into a fresh unsaved workbook. Nothing is written to disk here;
            ' saving is left to the user once Excel is shown.
            oWB = oXL.Workbooks.Add()
            oSheet = oWB.ActiveSheet
            col = 1
            row = 1
            ' Each of the four title rows puts its text in column 2 and calls FormatRow with the
            ' Merge style over columns up to 7, so the titles span the width of the seven data
            ' columns below.
            oSheet.Cells(row, 7).MergeCells = True
            oSheet.Cells(row, 2).Value = compname
            SharedExport.FormatRow(row, 7, oSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 13)
            row = row + 1
            oSheet.Cells(row, 7).MergeCells = True
            oSheet.Cells(row, 2).Value = companyadd
            SharedExport.FormatRow(row, 7, oSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            row = row + 1
            oSheet.Cells(row, 7).MergeCells = True
            oSheet.Cells(row, 2).Value = companyAdd1 + " " + companyAdd2
            SharedExport.FormatRow(row, 7, oSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            row = row + 1
            oSheet.Cells(row, 7).MergeCells = True
            oSheet.Cells(row, 2).Value = "Summery From " & repDateFrom & " To " & repDateTo
            SharedExport.FormatRow(row, 7, oSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            ' The range runs from column 1 to column 1, because col is still 1 at this point, so
            ' only the first column is auto-fitted. Every column is fitted again near the end.
            oSheet.Range(oSheet.Cells(row, col), oSheet.Cells(row, 1)).EntireColumn.AutoFit()
            ' Each row starts by setting col to one less than its first column, and every cell
            ' then adds one before writing. Setting col to 0 here makes the first heading land in
            ' column 1.
            col = 0
            row = row + 1
            col = col + 1
            oSheet.Cells(row, col).Value = "Number"
            SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            col = col + 1
            oSheet.Cells(row, col).Value = "Date"
            SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.Silver, 2)
            col = col + 1
            oSheet.Cells(row, col).Value = "Party Name"
            SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            col = col + 1
            oSheet.Cells(row, col).Value = "Station"
            SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            col = col + 1
            oSheet.Cells(row, col).Value = "Cash"
            SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            col = col + 1
            oSheet.Cells(row, col).Value = "Credit"
            SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            col = col + 1
            oSheet.Cells(row, col).Value = "Total"
            SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)


            ' The second heading row appears only when item detail is on. It labels the columns
            ' that item rows use from column 2 to column 7, and its first cell is left blank.
            If repItem = "Yes" Then
                col = 0
                row = row + 1
                col = col + 1
                oSheet.Cells(row, col).Value = ""
                SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.Silver, 2)
                col = col + 1
                ' The "Code" heading and the item code value in item rows both depend on Itmcode
                ' being "A", so the heading and its data always show or hide together.
                oSheet.Cells(row, col).Value = IIf(setupmodule.Setting.Itmcode = "A", "Code", "")
                SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Red, Color.Silver, 2)
                col = col + 1
                oSheet.Cells(row, col).Value = "Item Description"
                SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.Silver)

                col = col + 1
                ' Optical company types get a combined lens heading whose five parts line up with
                ' the five slash-joined values written in item rows. Other types use the
                ' configured batch heading.
                If InStr(comptype, "OPTICAL") > 0 Then
                    oSheet.Cells(row, col).Value = "Eye/Sph/Cyl/Axis/Add"
                Else
                    oSheet.Cells(row, col).Value = setupmodule.Setting.BatchHeading
                End If
                SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.Silver)
                col = col + 1
                oSheet.Cells(row, col).Value = "Qty"
                SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.Silver)
                col = col + 1
                oSheet.Cells(row, col).Value = "Rate"
                SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.Silver)
                col = col + 1
                oSheet.Cells(row, col).Value = "Amount"
                SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.Silver)

            End If
            ' Each row is routed by its "tp" value. "job" rows are always written, "item" rows
            ' only when repItem is "Yes", "total" rows only when repTotal is "Yes", and rows with
            ' any other type are skipped.
            For Each drv As DataRow In repDt.Rows

                If drv("tp") = "job" Then
                    row = row + 1
                    col = 0
                    col = col + 1
                    ' Setting the cell format to text before writing keeps Excel from turning the
                    ' challan number or the date into a number or date value, so leading zeros and
                    ' the original date text are kept.
                    oSheet.Cells(row, col).NumberFormat = "@"
                    oSheet.Cells(row, col).Value = drv("challan")
                    SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    col = col + 1
                    oSheet.Cells(row, col).NumberFormat = "@"
                    oSheet.Cells(row, col).Value = drv("date")
                    SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.Ledger, Color.Black, Color.White, 0)
                    col = col + 1
                    oSheet.Cells(row, col).Value = drv("lname")
                    SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    col = col + 1
                    oSheet.Cells(row, col).Value = drv("city")
                    SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    col = col + 1
                    oSheet.Cells(row, col).Value = drv("cash")
                    SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
                    col = col + 1
                    oSheet.Cells(row, col).Value = drv("final")
                    SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
                    col = col + 1
                    oSheet.Cells(row, col).Value = drv("total")
                    SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
                    ' Only job rows add to the grand totals, and only their cash and final columns
                    ' count. Item and subtotal rows never change totCash or totCr, so the totals
                    ' are not counted twice.
                    totCash += Val(drv("cash"))
                    totCr += Val(drv("final"))
                ElseIf drv("tp") = "item" Then
                    If repItem = "Yes" Then
                        row = row + 1
                        ' Item rows start at column 2 (col 1 plus one), which leaves column 1
                        ' empty, matching the blank first cell of the item heading row.
                        col = 1
                        col = col + 1
                        oSheet.Cells(row, col).Value = IIf(setupmodule.Setting.Itmcode = "A", drv("name") & String.Empty, "")
                        SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.White, 0)
                        col = col + 1
                        oSheet.Cells(row, col).Value = drv("billname")
                        SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.White)
                        col = col + 1
                        ' For optical types the batch, sph, cyl, axis and addi values are joined
                        ' with slashes. For example, "B1", "-1.25", "-0.50", "90" and "1.00"
                        ' become "B1/-1.25/-0.50/90/1.00".
                        If InStr(comptype, "OPTICAL") > 0 Then
                            oSheet.Cells(row, col).Value = drv("batch") & "/" & drv("sph") & "/" & drv("cyl") & "/" & drv("axis") & "/" & drv("addi")
                        Else
                            oSheet.Cells(row, col).Value = drv("batch") & String.Empty
                        End If
                        SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.White)
                        col = col + 1
                        oSheet.Cells(row, col).Value = drv("qty")
                        SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.White)
                        col = col + 1
                        oSheet.Cells(row, col).Value = drv("rate")
                        SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.White)
                        col = col + 1
                        oSheet.Cells(row, col).Value = drv("amount")
                        SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.White)
                    End If
                ElseIf drv("tp") = "total" Then
                    ' Subtotal rows start at column 4 (col 3 plus one). The label sits under
                    ' "Station", and cash, final and total fall under the Cash, Credit and Total
                    ' headings in columns 5 to 7.
                    If repTotal = "Yes" Then
                        row = row + 1
                        col = 3
                        col = col + 1
                        oSheet.Cells(row, col).Value = drv("billname")
                        SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.DarkMagenta, Color.Yellow, 2)
                        col = col + 1
                        oSheet.Cells(row, col).Value = drv("cash")
                        SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.DarkMagenta, Color.Yellow, 2)
                        col = col + 1
                        oSheet.Cells(row, col).Value = drv("final")
                        SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.DarkMagenta, Color.Yellow, 2)
                        col = col + 1
                        oSheet.Cells(row, col).Value = drv("total")
                        SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.DarkMagenta, Color.Yellow, 2)

                    End If
                End If
            Next
            ' The grand-total row reuses the seven-column layout of the job rows, with blank cells
            ' in columns 1 to 3 and the "Totals" label in column 4.
            row = row + 1
            col = 0
            col = col + 1
            oSheet.Cells(row, col).NumberFormat = "@"
            oSheet.Cells(row, col).Value = ""
            SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
            col = col + 1
            oSheet.Cells(row, col).NumberFormat = "@"
            oSheet.Cells(row, col).Value = ""
            SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Black, Color.White, 0)
            col = col + 1
            oSheet.Cells(row, col).Value = ""
            SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
            col = col + 1
            oSheet.Cells(row, col).Value = "Totals"
            SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
            col = col + 1
            ' The number of decimal places comes from the Deci setting. For example, Deci = 2
            ' gives the pattern "0.00", so a cash total of 1234.5 is written as the text
            ' "1234.50".
            oSheet.Cells(row, col).Value = Format(totCash, "0." & New String("0", setupmodule.Setting.Deci))
            SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
            col = col + 1
            oSheet.Cells(row, col).Value = Format(totCr, "0." & New String("0", setupmodule.Setting.Deci))
            SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
            col = col + 1
            ' The Total column shows totCash plus totCr. It is worked out from the two running
            ' totals, not by adding up the "total" column of the rows.
            oSheet.Cells(row, col).Value = Format(totCash + totCr, "0." & New String("0", setupmodule.Setting.Deci))
            SharedExport.FormatRow(row, col, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
            ' The totals are cleared here so that the next export starts from zero. This line is
            ' reached only when the sheet was written without an error.
            totCash = 0 : totCr = 0
            oSheet.Columns.AutoFit()
            ' Making Excel visible hands the workbook to the user. That is why the success path
            ' releases the COM references but never calls Quit or Close.
            oXL.Visible = True
            releaseObject(oXL)
            releaseObject(oWB)
            releaseObject(oSheet)

        Catch ex As Exception

            ' In the error path, oWB is checked for Nothing because Workbooks.Add may have failed
            ' before it was set. The workbook is then closed without saving and Excel is quit, so
            ' no hidden instance stays running.
            MsgBox(ex.ToString)
            If oWB IsNot Nothing Then oWB.Close(False)
            oXL.Quit()
            releaseObject(oSheet)
            releaseObject(oWB)
            releaseObject(oXL)

        Finally

            ' Clearing the local references after releaseObject means no path out of the method
            ' still holds a COM object. Setting col and row to Nothing resets both Integers to 0.
            oXL = Nothing
            oWB = Nothing
            oSheet = Nothing
            col = Nothing
            row = Nothing
            ' The cursor is restored here on both the success and the error path.
            Cursor = Cursors.Default

        End Try

    End Sub
End Class
