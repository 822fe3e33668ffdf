' Builds a single-item ledger Excel workbook on a BackgroundWorker and reports the result when the
' worker finishes. The DoWork handler copies the file path and message from its argument into the
' module-level myFilename and myMsg, and both completion handlers read those values afterwards, so
' DoWork must run first. It writes a company header block, a heading row and one row per ledger
' DataRow, then saves through EPPlus. Any failure there sets e.Cancel, so the ledger completion
' handler shows no toast and does not open the file.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.IO
Imports System.Web.Script.Serialization
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Ionic.Zip
Imports Microsoft.VisualBasic.ApplicationServices
Imports Newtonsoft.Json
Imports OfficeOpenXml
Imports OfficeOpenXml.Style
Imports WavesEPP

Partial Module item_module

#Region "STOCK STATUS"

    ''' <summary>
    ''' Shows the ready toast for whatever path and message myFilename and myMsg currently hold,
    ''' without checking e.Error or e.Cancelled, so it also runs after a failed or cancelled export.
    ''' </summary>
    Sub StockStatusReportExport_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        Dim toastNotification As New Toast_Notification("Your Excel File is Ready", "Exporting data to excel file is finish." + vbCrLf + "File is saved at " + vbCrLf + myFilename, myFilename, myMsg)
    End Sub

    Public Sub SingleItemLedgerExport_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        ' Setting e.Cancel in DoWork makes e.Cancelled true here, so a locked file or a failed
        ' save ends without a toast and without opening anything.
        If e.Error IsNot Nothing OrElse e.Cancelled Then
            Return
        End If
        Dim toastNotification As New Toast_Notification("Your Excel File is Ready", "Exporting data to excel file is finish." + vbCrLf + "File is saved at " + vbCrLf + myFilename, myFilename, myMsg)
        ' Opens the saved workbook with the shell's default handler for the file's type.
        Process.Start(myFilename)
    End Sub
    Public Sub SingleItemLedgerExport_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        ' The argument carries the target path, toast message, title, store name, the DataTable of
        ' ledger rows, and _text1, where "YES" adds a batch column.
        Dim p As StockStatusReportExportArugumentType = e.Argument
        myFilename = p._filename
        myMsg = p._msg
        ' Eight fixed columns, from NUMBER to BALANCE, plus one for the batch column. Header rows
        ' use this span, so with _text1 = "YES" they cover nine columns.
        Dim colSpan = 8
        If p._text1 = "YES" Then
            colSpan += 1
        End If
        Dim file As New FileInfo(myFilename)
        ' An existing file is deleted first so that EPPlus starts a fresh package rather than
        ' loading the old workbook.
        If file.Exists Then
            Try
                file.Delete()
            Catch ex As Exception
                ' Handle the case where the file is in use
                MsgBox("Error: The file is open. Please close it.")
                ' Nothing is written in this case, so the work is marked as cancelled.
                e.Cancel = True
                Return
            End Try
        End If

        Try
            ' The ExcelPackage is bound to the FileInfo, so excel.Save() writes to myFilename, and
            ' the Using block disposes the package even if a write throws.
            Using excel = New ExcelPackage(file)
                Dim workSheet = excel.Workbook.Worksheets.Add("Item Ledger")
                Dim r As Integer = 1
                Dim c As Integer = 0
                ' Column 9 gets a width even when there is no batch column. Wrapping column 3 lets
                ' long descriptions grow the row height instead of spilling over.
                workSheet.Column(1).Width = 14
                workSheet.Column(2).Width = 8
                workSheet.Column(3).Width = 30
                workSheet.Column(3).Style.WrapText = True
                workSheet.Column(4).Width = 20
                workSheet.Column(5).Width = 8
                workSheet.Column(6).Width = 10
                workSheet.Column(7).Width = 10
                workSheet.Column(8).Width = 10
                workSheet.Column(9).Width = 10

                ' Alignment is set for whole columns. Column 9, the batch column, gets no
                ' column-level alignment, so its data cells keep the default.
                workSheet.Column(2).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                workSheet.Column(5).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center

                workSheet.Column(6).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right
                workSheet.Column(7).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right
                workSheet.Column(8).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right
                ' Each header line goes into column 1 of its own row, and FormatRow is given
                ' colSpan with StyleExcel.Merge so the line spans the table width. The company
                ' name gets 13 where the other lines pass 2.
                workSheet.Cells(r, 1).Value = compname
                FormatRow(r, colSpan, workSheet, StyleExcel.Merge, StyleExcelAlign.Centre, System.Drawing.Color.Navy, System.Drawing.Color.White, 13)
                r += 1
                workSheet.Cells(r, 1).Value = companyadd
                FormatRow(r, colSpan, workSheet, StyleExcel.Merge, StyleExcelAlign.Centre, System.Drawing.Color.Navy, System.Drawing.Color.White, 2)
                r += 1
                workSheet.Cells(r, 1).Value = companyAdd1 + " " + companyAdd2
                FormatRow(r, colSpan, workSheet, StyleExcel.Merge, StyleExcelAlign.Centre, System.Drawing.Color.Navy, System.Drawing.Color.White, 2)
                r += 1
                workSheet.Cells(r, 1).Value = p._title
                FormatRow(r, colSpan, workSheet, StyleExcel.Merge, StyleExcelAlign.Centre, System.Drawing.Color.Navy, System.Drawing.Color.White, 2)
                ' The store line is written only for a non-empty store name. Without it the
                ' heading row lands one row higher, at row 5 instead of 6.
                If p._storename IsNot Nothing AndAlso p._storename.Length > 0 Then
                    r += 1
                    workSheet.Cells(r, 1).Value = "Store : " + p._storename
                    FormatRow(r, colSpan, workSheet, StyleExcel.Merge, StyleExcelAlign.Centre, System.Drawing.Color.Navy, System.Drawing.Color.White, 2)
                End If
                ' Headings are written one column at a time, and each call to FormatRow passes the
                ' current c for that single cell.
                r += 1
                c = 0

                c += 1
                workSheet.Cells(r, c).Value = "NUMBER"
                FormatRow(r, c, workSheet, StyleExcel.TopHeading, StyleExcelAlign.Left, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)

                c += 1
                workSheet.Cells(r, c).Value = "DATE"
                FormatRow(r, c, workSheet, StyleExcel.TopHeading, StyleExcelAlign.Centre, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)

                c += 1
                workSheet.Cells(r, c).Value = "Description"
                FormatRow(r, c, workSheet, StyleExcel.TopHeading, StyleExcelAlign.Centre, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)

                c += 1
                workSheet.Cells(r, c).Value = "CITY"
                FormatRow(r, c, workSheet, StyleExcel.TopHeading, StyleExcelAlign.Left, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)

                c += 1
                workSheet.Cells(r, c).Value = "TYPE"
                FormatRow(r, c, workSheet, StyleExcel.TopHeading, StyleExcelAlign.Centre, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)

                c += 1
                workSheet.Cells(r, c).Value = "RECEIVE"
                FormatRow(r, c, workSheet, StyleExcel.TopHeading, StyleExcelAlign.Right, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)

                c += 1
                workSheet.Cells(r, c).Value = "ISSUE"
                FormatRow(r, c, workSheet, StyleExcel.TopHeading, StyleExcelAlign.Right, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)

                c += 1
                workSheet.Cells(r, c).Value = "BALANCE"
                FormatRow(r, c, workSheet, StyleExcel.TopHeading, StyleExcelAlign.Right, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)

                ' The batch heading text comes from Setting.BatchHeading in upper case, so it
                ' follows that setting rather than a fixed label.
                If p._text1 = "YES" Then
                    c += 1
                    workSheet.Cells(r, c).Value = UCase(Setting.BatchHeading)
                    FormatRow(r, c, workSheet, StyleExcel.TopHeading, StyleExcelAlign.Right, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)
                End If

                ' Rows are written in DataTable order, starting just below the heading row. The
                ' code reads the columns vcn, date, lname, city, type, debit, credit, bal, and
                ' batch when _text1 is "YES".
                For Each dr As DataRow In p._dt.Rows
                    r += 1
                    c = 0
                    c += 1
                    workSheet.Cells(r, c).Value = dr.Item("vcn").ToString
                    c += 1
                    workSheet.Cells(r, c).Value = dr.Item("date").ToString
                    c += 1
                    ' The description is trimmed of leading and trailing spaces before it is
                    ' written.
                    workSheet.Cells(r, c).Value = Trim(dr.Item("lname").ToString & vbNullString)
                    c += 1
                    workSheet.Cells(r, c).Value = dr.Item("city").ToString & vbNullString
                    c += 1
                    workSheet.Cells(r, c).Value = dr.Item("type").ToString
                    c += 1
                    ' When MultiUnitBill is "N" and the text has a non-zero leading number, the
                    ' cell gets a real number formatted "#.00". For example, "12.5" becomes 12.5
                    ' and shows as 12.50. Zero, or any value when MultiUnitBill is not "N", falls
                    ' to the next branch and is written as text.
                    If Setting.MultiUnitBill = "N" AndAlso Val(dr.Item("debit").ToString) <> 0 Then
                        workSheet.Cells(r, c).Value = Val(dr.Item("debit").ToString)
                        workSheet.Cells(r, c).Style.Numberformat.Format = "#.00"
                    ElseIf dr.Item("debit").ToString() <> "-" Then
                        workSheet.Cells(r, c).Value = dr.Item("debit").ToString
                    End If
                    c += 1
                    If Setting.MultiUnitBill = "N" AndAlso Val(dr.Item("credit").ToString) <> 0 Then
                        workSheet.Cells(r, c).Value = Val(dr.Item("credit").ToString)
                        workSheet.Cells(r, c).Style.Numberformat.Format = "#.00"
                    ElseIf dr.Item("credit").ToString() <> "-" Then
                        workSheet.Cells(r, c).Value = dr.Item("credit").ToString
                    End If
                    c += 1
                    If Setting.MultiUnitBill = "N" AndAlso Val(dr.Item("bal").ToString) <> 0 Then
                        workSheet.Cells(r, c).Value = Val(dr.Item("bal").ToString)
                        workSheet.Cells(r, c).Style.Numberformat.Format = "#.00"
                    ElseIf dr.Item("bal").ToString() <> "-" Then
                        workSheet.Cells(r, c).Value = dr.Item("bal").ToString
                    End If
                    If p._text1 = "YES" Then
                        c += 1
                        ' The batch cell is only written when the batch heading was added, so each
                        ' row keeps the same width as the heading row.
                        workSheet.Cells(r, c).Value = dr.Item("batch").ToString
                    End If
                Next
                ' Nothing reaches disk until this call. An exception from any earlier write skips
                ' it and goes to the Catch below.
                excel.Save()
            End Using

        Catch ex As Exception
            ' If saving fails, the work is marked as cancelled.
            MsgBox("Error Exporting: " + ex.Message)
            ' Marking the work cancelled stops the completion handler from opening a file that may
            ' be partial or missing.
            e.Cancel = True
            Return
        End Try
    End Sub
#End Region

End Module
