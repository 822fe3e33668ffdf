' Exports the production register shown in the form's grid to an Excel worksheet through Office
' interop, then saves it, shows it or publishes it as PDF, as the caller chooses. ReportExport
' writes four title rows from the company fields and the date boxes, a row of eleven column
' headings, one row for each grid row, and a totals row copied from the form's total labels. Cells
' are styled through SharedExport, and the timestamped path is left in the form's ExcelFileName
' field. Option Strict Off is needed because the Cells, Columns and Range members return Object
' and are used late-bound throughout.
Option Strict Off
Imports Microsoft.Office.Interop
Imports System.Data.SqlClient

Partial Public Class bricksModifyForm
    Inherits Form

    ''' <summary>
    ''' Builds the production register as an Excel sheet. Open set to "excel" saves the workbook and
    ''' shows Excel, "pdf" exports the sheet without saving, and any other value saves the file
    ''' only and ends the Excel process it started.
    ''' </summary>
    Sub ReportExport(ByVal Open As String)


        ' Declared here and cleared in Finally, so no reference to the interop objects outlives
        ' the call, whether it succeeds or fails.
        Dim oExcel As Excel.Application
        Dim oBook As Excel.Workbook
        Dim oSheet As Excel.Worksheet
        Dim strDate As String


        ' The EXCEL processes already running, so that the last branch below ends only the one
        ' started here.
        Dim excelBefore As Process() = Process.GetProcessesByName("EXCEL")
        ' The new Excel instance is created only after the snapshot above; moving this line above
        ' the snapshot would put the new process in the list, and the last branch would then leave
        ' it running.
        oExcel = New Excel.Application
        oBook = Nothing
        oSheet = Nothing
        Dim collcnt As Integer = 0
        Dim rowcnt As Integer = 1

        ' The timestamp goes down to the second, so exports made in different seconds get
        ' different names; both the .xls and the PDF path share it.
        strDate = "_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ' ExcelFileName is a form-level field, assigned on every call, including the pdf case
        ' where no .xls file is written.
        ExcelFileName = My.Application.Info.DirectoryPath & "\reports\Ledger_" & strDate & ".xls"
        Dim PDFFileName As String = My.Application.Info.DirectoryPath & "\reports\Ledger_" & strDate
        Dim exPORT_FN As String = String.Empty
        Try
            ' The wait cursor is put back in Finally, so an exception cannot leave it showing.
            Me.Cursor = Cursors.WaitCursor
            ' Workbooks.Add creates a fresh workbook, and its active sheet is the single sheet
            ' that all later writes target.
            oBook = oExcel.Workbooks.Add
            oSheet = oBook.ActiveSheet
            oSheet.Columns("A").ColumnWidth = 10
            oSheet.Columns("B").ColumnWidth = 7

            oSheet.Columns("C").ColumnWidth = 20
            oSheet.Columns("C").WrapText = True

            oSheet.Columns("D").ColumnWidth = 15
            oSheet.Columns("E").ColumnWidth = 15
            oSheet.Columns("F").ColumnWidth = 17

            collcnt = 1
            rowcnt = 1

            ' Rows 1 to 4 are title rows: the text goes in column 2, and FormatRow is given the
            ' Merge style and column 11 to span the table width.
            oSheet.Cells(rowcnt, 11).MergeCells = True
            oSheet.Cells(rowcnt, 2).Value = compname
            SharedExport.FormatRow(rowcnt, 11, oSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 8)

            rowcnt = rowcnt + 1
            oSheet.Cells(rowcnt, 11).MergeCells = True
            oSheet.Cells(rowcnt, 2).Value = companyadd
            SharedExport.FormatRow(rowcnt, 11, oSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            rowcnt = rowcnt + 1
            oSheet.Cells(rowcnt, 11).MergeCells = True
            oSheet.Cells(rowcnt, 2).Value = companyAdd1 & " " & companyAdd2
            SharedExport.FormatRow(rowcnt, 11, oSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            rowcnt = rowcnt + 1
            oSheet.Cells(rowcnt, 11).MergeCells = True
            ' The dates are copied as the text typed in the boxes, not parsed, so the title shows
            ' exactly what the user entered.
            oSheet.Cells(rowcnt, 2).Value = "From " + txtDateFrom.Text + " To " + txtDateTo.Text
            SharedExport.FormatRow(rowcnt, 11, oSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            oSheet.Range(oSheet.Cells(rowcnt, collcnt), oSheet.Cells(rowcnt, 1)).EntireColumn.AutoFit()

            ' Row 5 holds the eleven headings in columns 1 to 11; their order must match the data
            ' columns written in the loop and the totals row, or values land under the wrong
            ' titles.
            collcnt = 0
            rowcnt = rowcnt + 1
            collcnt = collcnt + 1
            oSheet.Cells(rowcnt, collcnt).Value = "Date"
            SharedExport.FormatRow(rowcnt, collcnt, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)

            collcnt = collcnt + 1
            oSheet.Cells(rowcnt, collcnt).Value = "Number"
            SharedExport.FormatRow(rowcnt, collcnt, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)

            collcnt = collcnt + 1
            oSheet.Cells(rowcnt, collcnt).Value = "Name"
            SharedExport.FormatRow(rowcnt, collcnt, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            collcnt = collcnt + 1
            oSheet.Cells(rowcnt, collcnt).Value = "Filling"
            SharedExport.FormatRow(rowcnt, collcnt, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            collcnt = collcnt + 1
            oSheet.Cells(rowcnt, collcnt).Value = "F1"
            SharedExport.FormatRow(rowcnt, collcnt, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            collcnt = collcnt + 1
            oSheet.Cells(rowcnt, collcnt).Value = "F2"
            SharedExport.FormatRow(rowcnt, collcnt, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            collcnt = collcnt + 1
            oSheet.Cells(rowcnt, collcnt).Value = "OutPut"
            SharedExport.FormatRow(rowcnt, collcnt, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            collcnt = collcnt + 1
            oSheet.Cells(rowcnt, collcnt).Value = "Pcs"
            SharedExport.FormatRow(rowcnt, collcnt, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            collcnt = collcnt + 1
            oSheet.Cells(rowcnt, collcnt).Value = "Bk.Fill"
            SharedExport.FormatRow(rowcnt, collcnt, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            collcnt = collcnt + 1
            oSheet.Cells(rowcnt, collcnt).Value = "Bk.Out"
            SharedExport.FormatRow(rowcnt, collcnt, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            collcnt = collcnt + 1
            oSheet.Cells(rowcnt, collcnt).Value = "Khanjar"
            SharedExport.FormatRow(rowcnt, collcnt, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            Dim Ctr As Integer

            ' Writes one sheet row for each grid row, starting at row 6; with an empty grid the
            ' loop does nothing and the totals row falls at row 6.
            For Ctr = 0 To DGV.Rows.Count - 1
                rowcnt = rowcnt + 1
                collcnt = 0

                collcnt = collcnt + 1
                ' The text format "@" is set before the value so that Excel keeps the date and
                ' entry number as they appear in the grid instead of converting them.
                oSheet.Cells(rowcnt, collcnt).NumberFormat = "@"
                ' DGV.Item takes a column name and a row index; a name missing from the grid
                ' throws, which ends up in the Catch with the sheet partly written.
                oSheet.Cells(rowcnt, collcnt).Value = DGV.Item("entrydate", Ctr).Value
                SharedExport.FormatRow(rowcnt, collcnt, oSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.Ledger, Color.Black, Color.White)

                collcnt = collcnt + 1
                oSheet.Cells(rowcnt, collcnt).NumberFormat = "@"
                oSheet.Cells(rowcnt, collcnt).Value = DGV.Item("entryno", Ctr).Value
                SharedExport.FormatRow(rowcnt, collcnt, oSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.Ledger, Color.Black, Color.White)

                collcnt = collcnt + 1
                oSheet.Cells(rowcnt, collcnt).NumberFormat = "@"
                oSheet.Cells(rowcnt, collcnt).Value = DGV.Item("billname", Ctr).Value
                SharedExport.FormatRow(rowcnt, collcnt, oSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White)

                collcnt = collcnt + 1
                ' The "#" format shows whole numbers without decimals, and in Excel a zero shown
                ' with this format appears as an empty cell.
                oSheet.Cells(rowcnt, collcnt).NumberFormat = "#"
                oSheet.Cells(rowcnt, collcnt).Value = DGV.Item("bricks_bharai_x1", Ctr).Value
                SharedExport.FormatRow(rowcnt, collcnt, oSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)

                collcnt = collcnt + 1
                oSheet.Cells(rowcnt, collcnt).NumberFormat = "#"
                oSheet.Cells(rowcnt, collcnt).Value = DGV.Item("pcs_bharai_x", Ctr).Value
                SharedExport.FormatRow(rowcnt, collcnt, oSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)

                collcnt = collcnt + 1
                oSheet.Cells(rowcnt, collcnt).NumberFormat = "#"
                oSheet.Cells(rowcnt, collcnt).Value = DGV.Item("pcs_bharai_y", Ctr).Value
                SharedExport.FormatRow(rowcnt, collcnt, oSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)

                collcnt = collcnt + 1
                oSheet.Cells(rowcnt, collcnt).NumberFormat = "#"
                oSheet.Cells(rowcnt, collcnt).Value = DGV.Item("bricks_nikasi_x1", Ctr).Value
                SharedExport.FormatRow(rowcnt, collcnt, oSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)

                collcnt = collcnt + 1
                oSheet.Cells(rowcnt, collcnt).NumberFormat = "#"
                oSheet.Cells(rowcnt, collcnt).Value = DGV.Item("pcs_nikasi", Ctr).Value
                SharedExport.FormatRow(rowcnt, collcnt, oSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)

                collcnt = collcnt + 1
                oSheet.Cells(rowcnt, collcnt).NumberFormat = "#"
                oSheet.Cells(rowcnt, collcnt).Value = DGV.Item("bricks_bharai_bk", Ctr).Value
                SharedExport.FormatRow(rowcnt, collcnt, oSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)

                collcnt = collcnt + 1
                oSheet.Cells(rowcnt, collcnt).NumberFormat = "#"
                oSheet.Cells(rowcnt, collcnt).Value = DGV.Item("bricks_nikasi_bk", Ctr).Value
                SharedExport.FormatRow(rowcnt, collcnt, oSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)

                collcnt = collcnt + 1
                oSheet.Cells(rowcnt, collcnt).NumberFormat = "#"
                oSheet.Cells(rowcnt, collcnt).Value = DGV.Item("khanjar", Ctr).Value
                SharedExport.FormatRow(rowcnt, collcnt, oSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)

            Next

            ' The totals row follows the last data row; for 3 grid rows the data fills rows 6 to 8
            ' and the totals go in row 9.
            collcnt = 0
            rowcnt = rowcnt + 1
            collcnt = collcnt + 1
            ' Column counting restarts and jumps to 3, so "Totals" sits under Name and the eight
            ' totals that follow fill columns 4 to 11, under Filling through Khanjar.
            collcnt = collcnt + 2
            oSheet.Cells(rowcnt, collcnt).NumberFormat = "@"
            oSheet.Cells(rowcnt, collcnt).Value = "Totals"
            SharedExport.FormatRow(rowcnt, collcnt, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White)

            collcnt = collcnt + 1
            oSheet.Cells(rowcnt, collcnt).NumberFormat = "#"
            ' Totals are taken from the form's total labels rather than summed from the grid, so
            ' the sheet shows whatever those labels last displayed.
            oSheet.Cells(rowcnt, collcnt).Value = lblTotFill.Text
            SharedExport.FormatRow(rowcnt, collcnt, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
            collcnt = collcnt + 1
            oSheet.Cells(rowcnt, collcnt).NumberFormat = "#"
            oSheet.Cells(rowcnt, collcnt).Value = lblTotF1.Text
            SharedExport.FormatRow(rowcnt, collcnt, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
            collcnt = collcnt + 1
            oSheet.Cells(rowcnt, collcnt).NumberFormat = "#"
            oSheet.Cells(rowcnt, collcnt).Value = lblTotF2.Text
            SharedExport.FormatRow(rowcnt, collcnt, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)

            collcnt = collcnt + 1
            oSheet.Cells(rowcnt, collcnt).NumberFormat = "#"
            oSheet.Cells(rowcnt, collcnt).Value = lblTotOut.Text
            SharedExport.FormatRow(rowcnt, collcnt, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)

            collcnt = collcnt + 1
            oSheet.Cells(rowcnt, collcnt).NumberFormat = "#"
            oSheet.Cells(rowcnt, collcnt).Value = lblTotPcs.Text
            SharedExport.FormatRow(rowcnt, collcnt, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)

            collcnt = collcnt + 1
            oSheet.Cells(rowcnt, collcnt).NumberFormat = "#"
            oSheet.Cells(rowcnt, collcnt).Value = lblTotBkFill.Text
            SharedExport.FormatRow(rowcnt, collcnt, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)

            collcnt = collcnt + 1
            oSheet.Cells(rowcnt, collcnt).NumberFormat = "#"
            oSheet.Cells(rowcnt, collcnt).Value = lblTotBkOut.Text
            SharedExport.FormatRow(rowcnt, collcnt, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)

            collcnt = collcnt + 1
            oSheet.Cells(rowcnt, collcnt).NumberFormat = "#"
            oSheet.Cells(rowcnt, collcnt).Value = lblTotKhanjar.Text
            SharedExport.FormatRow(rowcnt, collcnt, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
            ' Column widths are recomputed from the content here, after every row has been
            ' written.
            oSheet.Columns.AutoFit()
            '############### ENDS....END of EXCEL ###############

            '################ start common overall format 
            rowcnt = rowcnt + 3
            ' The footer line goes three rows below the totals, for example row 12 when the totals
            ' are in row 9, and it is written in a fixed-width font in column 1.
            collcnt = 0
            collcnt = collcnt + 1
            oSheet.Cells(rowcnt, 1).FONT.Name = "Courier New"
            oSheet.Cells(rowcnt, 1).Value = "Our software: Bluecrest 00000 00000"
            SharedExport.FormatRow_Merge(rowcnt, 1, oSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            ' The three branches run only after the whole sheet is built, so each output gets the
            ' same content.
            If Open = "excel" Then
                oBook.SaveAs(ExcelFileName)
                oExcel.Visible = True
            ElseIf Open = "pdf" Then
                ' The arguments ask for a PDF at minimum quality, with document properties
                ' included and print areas ignored, for pages 1 through 10 only, and open the file
                ' after publishing; the workbook itself is never saved in this case.
                oSheet.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, PDFFileName, Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else
                ' This branch saves the workbook without showing Excel, then ends every EXCEL
                ' process whose Id was not in the snapshot taken before the instance was created.
                oBook.SaveAs(ExcelFileName)

                Dim proc As Process
                For Each proc In Process.GetProcesses
                    If proc.ProcessName = "EXCEL" AndAlso Not excelBefore.Any(Function(b) b.Id = proc.Id) Then
                        proc.Kill()
                    End If
                Next
            End If
            ' Each of the three interop objects is passed to releaseObject, and Exit Sub still
            ' runs the Finally block below.
            releaseObject(oExcel)
            releaseObject(oBook)
            releaseObject(oSheet)
            Exit Sub
        Catch ex As Exception
            ' Any failure during the build or the output step is shown to the user in full and not
            ' rethrown, so a caller cannot tell a failed export from a successful one.
            MsgBox(ex.ToString)
        Finally

            ' Runs on success and on failure alike: it drops the interop references and restores
            ' the normal cursor.
            oExcel = Nothing
            oBook = Nothing
            oSheet = Nothing
            collcnt = 0
            rowcnt = 0
            Me.Cursor = Cursors.Default

        End Try
    End Sub
End Class
